// Stands in for the CSLA business framework: an object's validation rules and the list of those now broken.
using System;
using System.Collections;
using System.Reflection;
using System.Text;

namespace CSLA
{
    [Serializable]
    public class BrokenRules
    {
        // True when the rule holds for the property named in e.
        public delegate bool RuleHandler(object target, RuleArgs e);

        [Serializable]
        public class RuleArgs
        {
            private string mPropertyName;

            public RuleArgs()
            {
            }

            public RuleArgs(string propertyName)
            {
                mPropertyName = propertyName;
            }

            public string PropertyName
            {
                get { return mPropertyName; }
                set { mPropertyName = value; }
            }

            public override string ToString()
            {
                return mPropertyName;
            }
        }

        // Text of a rule method's broken-rule message; {0} is replaced by the property name.
        [AttributeUsage(AttributeTargets.Method)]
        public sealed class DescriptionAttribute : Attribute
        {
            private readonly string mText;

            public DescriptionAttribute(string text)
            {
                mText = text;
            }

            public string Text { get { return mText; } }

            public override string ToString()
            {
                return mText;
            }
        }

        [Serializable]
        public class Rule
        {
            private readonly string mName;
            private readonly string mDescription;
            private readonly string mProperty;

            internal Rule(string name, string description, string property)
            {
                mName = name;
                mDescription = description;
                mProperty = property;
            }

            public string Name { get { return mName; } }
            public string Description { get { return mDescription; } }
            public string Property { get { return mProperty; } }

            public override string ToString()
            {
                return mDescription;
            }
        }

        [Serializable]
        public class RulesCollection : System.Collections.ReadOnlyCollectionBase
        {
            internal RulesCollection()
            {
            }

            public Rule this[int index] { get { return (Rule)InnerList[index]; } }

            public Rule RuleForProperty(string propertyName)
            {
                foreach (Rule rule in InnerList)
                    if (string.Equals(rule.Property, propertyName, StringComparison.OrdinalIgnoreCase))
                        return rule;
                return null;
            }

            internal int IndexOf(string ruleName)
            {
                for (int i = 0; i < InnerList.Count; i++)
                    if (((Rule)InnerList[i]).Name == ruleName)
                        return i;
                return -1;
            }

            internal void Set(Rule rule)
            {
                int i = IndexOf(rule.Name);
                if (i >= 0)
                    InnerList[i] = rule;
                else
                    InnerList.Add(rule);
            }

            internal void Remove(string ruleName)
            {
                int i = IndexOf(ruleName);
                if (i >= 0)
                    InnerList.RemoveAt(i);
            }

            internal void Clear()
            {
                InnerList.Clear();
            }
        }

        [Serializable]
        private sealed class RuleMethod
        {
            public RuleHandler Handler;
            public string PropertyName;
            public RuleArgs Args;
            public string Name;
            public string Description;
        }

        private object mTarget;
        // Rules are code, not data: they are not serialized, and the owner adds them again after a copy.
        [NonSerialized]
        private ArrayList mRules;
        private readonly RulesCollection mBroken = new RulesCollection();

        public BrokenRules()
        {
        }

        private ArrayList Rules
        {
            get
            {
                if (mRules == null)
                    mRules = new ArrayList();
                return mRules;
            }
        }

        internal BrokenRules(object target)
        {
            mTarget = target;
        }

        public void SetTargetObject(object target)
        {
            mTarget = target;
        }

        public void AddRule(RuleHandler handler, string propertyName, RuleArgs args)
        {
            if (handler == null)
                throw new ArgumentNullException("handler");
            if (args == null)
                args = new RuleArgs(propertyName);
            if (args.PropertyName == null)
                args.PropertyName = propertyName;

            string name = handler.Method.Name + "!" + propertyName;
            // The same rule for the same property is kept once, even if rule setup runs again.
            foreach (RuleMethod existing in Rules)
                if (existing.Name == name)
                {
                    existing.Handler = handler;
                    existing.Args = args;
                    return;
                }

            RuleMethod rule = new RuleMethod();
            rule.Handler = handler;
            rule.PropertyName = propertyName;
            rule.Args = args;
            rule.Name = name;
            rule.Description = DescribeRule(handler.Method, propertyName);
            Rules.Add(rule);
        }

        private static string DescribeRule(MethodInfo method, string propertyName)
        {
            object[] attributes = method.GetCustomAttributes(typeof(DescriptionAttribute), false);
            if (attributes.Length == 0)
                return method.Name + ": " + propertyName;
            string text = ((DescriptionAttribute)attributes[0]).Text;
            try
            {
                return string.Format(text, propertyName);
            }
            catch (FormatException)
            {
                return text;
            }
        }

        public void CheckRules(string propertyName)
        {
            foreach (RuleMethod rule in Rules.ToArray())
                if (string.Equals(rule.PropertyName, propertyName, StringComparison.OrdinalIgnoreCase))
                    Check(rule);
        }

        public void CheckRules()
        {
            foreach (RuleMethod rule in Rules.ToArray())
                Check(rule);
        }

        private void Check(RuleMethod rule)
        {
            if (rule.Handler(mTarget, rule.Args))
                mBroken.Remove(rule.Name);
            else
                mBroken.Set(new Rule(rule.Name, rule.Description, rule.PropertyName));
        }

        // Records a rule the caller has evaluated itself.
        public void Assert(string ruleName, string description, string propertyName, bool isBroken)
        {
            if (isBroken)
                mBroken.Set(new Rule(ruleName, description, propertyName));
            else
                mBroken.Remove(ruleName);
        }

        public bool IsValid
        {
            get { return mBroken.Count == 0; }
        }

        public RulesCollection GetBrokenRules()
        {
            return mBroken;
        }

        // One line per broken rule.
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            foreach (Rule rule in mBroken)
            {
                if (sb.Length > 0)
                    sb.Append(Environment.NewLine);
                sb.Append(rule.Description);
            }
            return sb.ToString();
        }
    }
}
