/*
 * Concrete, serializable order class that adds nothing to OrderBase_ beyond a protected
 * constructor.
 */
namespace NorthWind.BusinessObject
{
    using System;
    using VelreLor.BusinessObject;

    [Serializable]
    public class Order : OrderBase_
    {
        protected Order()
        {
        }
    }
}
