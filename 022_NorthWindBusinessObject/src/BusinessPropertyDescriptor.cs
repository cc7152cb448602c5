/*
 * Supplies the property descriptor that CategoryBase_.CustomPropertyDescriptor creates for each
 * property. It resolves captions through the same LibResourceManager.gResourceManager as the
 * business object.
 */
using VelreLor.BusinessObject;
using System.ComponentModel;
using System.Resources;

namespace NorthWind.BusinessObject
{
    public class BusinessPropertyDescriptor : BusinessPropertyBaseDescriptor
    {
        public BusinessPropertyDescriptor(PropertyDescriptor oProp) : base(oProp) { }
        protected override ResourceManager StringResourceManager { get { return LibResourceManager.gResourceManager; } }
    }
}
