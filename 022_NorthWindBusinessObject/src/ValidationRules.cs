/*
 * Static rule methods for the shared date, price, discount, serial and category checks. Each reads
 * the named property from the target and returns true when the value is valid.
 */
using System;

using CSLA;
using static CSLA.BrokenRules;
using VelreLor.BusinessObject;

namespace NorthWind.BusinessObject
{
    internal class ValidationRules : ValidationRulesBase
    {
        [Description("You have to enter a date equals or later than today.")]
        public static bool rlAfterToday(object target, RuleArgs e)
        {
            BusinessBase tbo = (BusinessBase)target;
            // Only new objects are checked, so an existing object always passes this rule.
            if (tbo.IsNew)
            {
                string strDate = (string) GetPropertyValue(target, e.PropertyName);
                try
                {
                    return SmartDate.StringToDate(strDate) >= DateTime.Today;
                }
                catch
                {
                    // has to return true for RequireValue failure not rlAfterToday
                    return true;
                }
            }
            return true;
        }

        [Description("Price must be greater than $0.01.")]
        public static bool rlPrice(object target, RuleArgs e)
        {
            decimal dtValue = (decimal) GetPropertyValue(target, e.PropertyName);
            // The bound is exclusive: 0.01 fails and 0.02 passes. The property must hold a
            // decimal, or the unboxing cast throws.
            return dtValue > 0.01m;
        }

        [Description("Discount rate must be in a range from 0% to 50%")]
        public static bool rlDiscount(object target, RuleArgs e)
        {
            float discount = (float) GetPropertyValue(target, e.PropertyName);
            // Both ends are inclusive, with the rate as a fraction: 0.5 passes and 0.51 fails.
            return discount >= 0.0f && discount <= 0.5f;
        }

        [Description("Serial Number must be 10 characters and the first character must be 'A'")]
        public static bool rlSerialNumber(object target, RuleArgs e)
        {
            string serialNumber = (string) GetPropertyValue(target, e.PropertyName);

            if (serialNumber.Length != 10)
                return false;

            // For example, A123456789 passes, while B123456789 or the nine-character A12345678
            // fails.
            if (serialNumber.Substring(0, 1) != "A")
                return false;

            return true;
        }

        [Description("Category name cannot contain '@'.")]
        public static bool rlCategoryName(object target, RuleArgs e)
        {
            string CategoryName = (string) GetPropertyValue(target, e.PropertyName);
            // Any '@' in the name fails the rule, so "Tea@Co" returns false.
            return CategoryName.IndexOf("@") < 0;
        }
    }
}
