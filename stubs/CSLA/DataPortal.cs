// Stands in for the CSLA business framework: the client data portal, run in process.
using System;
using System.Reflection;
using System.Runtime.ExceptionServices;

namespace CSLA
{
    // Hands each call to the server portal in the same process. A DataPortal_XYZ method that
    // carries a Transactional attribute goes through the serviced (Enterprise Services) portal,
    // which is found by name at run time so that this assembly does not reference it.
    public class DataPortal
    {
        private const string ServicedPortalTypeName =
            "CSLA.Server.ServicedDataPortal.DataPortal, CSLA.Server.ServicedDataPortal";

        private DataPortal()
        {
        }

        public static object Create(object Criteria)
        {
            Type type = GetObjectType(Criteria);
            return Call(IsTransactional(type, "DataPortal_Create"), "Create", Criteria, Context());
        }

        public static object Fetch(object Criteria)
        {
            Type type = GetObjectType(Criteria);
            return Call(IsTransactional(type, "DataPortal_Fetch"), "Fetch", Criteria, Context());
        }

        // Saves the object in place and returns the same instance.
        public static object Update(object obj)
        {
            if (obj == null)
                throw new ArgumentNullException("obj");
            return Call(IsTransactional(obj.GetType(), "DataPortal_Update"), "Update", obj, Context());
        }

        public static void Delete(object Criteria)
        {
            Type type = GetObjectType(Criteria);
            Call(IsTransactional(type, "DataPortal_Delete"), "Delete", Criteria, Context());
        }

        private static Server.DataPortalContext Context()
        {
            return new Server.DataPortalContext();
        }

        internal static Type GetObjectType(object criteria)
        {
            if (criteria == null)
                throw new ArgumentNullException("Criteria");
            CriteriaBase baseCriteria = criteria as CriteriaBase;
            if (baseCriteria != null && baseCriteria.ObjectType != null)
                return baseCriteria.ObjectType;
            // A criteria class nested in the business class names its type by nesting.
            if (criteria.GetType().DeclaringType != null)
                return criteria.GetType().DeclaringType;
            throw new ArgumentException("Criteria does not name a business object type");
        }

        private static bool IsTransactional(Type type, string methodName)
        {
            MethodInfo method = Server.DataPortal.FindMethod(type, methodName, -1);
            if (method == null)
                return false;
            foreach (object attribute in method.GetCustomAttributes(true))
                if (attribute.GetType().Name == "TransactionalAttribute")
                    return true;
            return false;
        }

        private static object Call(bool transactional, string operation, object arg, Server.DataPortalContext context)
        {
            if (transactional)
            {
                Type servicedType = Type.GetType(ServicedPortalTypeName, false);
                if (servicedType != null)
                {
                    object portal = Activator.CreateInstance(servicedType);
                    try
                    {
                        return Invoke(portal, operation, arg, context);
                    }
                    finally
                    {
                        IDisposable disposable = portal as IDisposable;
                        if (disposable != null)
                        {
                            try
                            {
                                disposable.Dispose();
                            }
                            catch (NotImplementedException)
                            {
                                // Mono runs serviced components in process without COM+ and has nothing to release.
                            }
                        }
                    }
                }
            }
            return Invoke(new Server.DataPortal(), operation, arg, context);
        }

        private static object Invoke(object portal, string operation, object arg, Server.DataPortalContext context)
        {
            MethodInfo method = portal.GetType().GetMethod(operation, new Type[] { typeof(object), typeof(Server.DataPortalContext) });
            try
            {
                return method.Invoke(portal, new object[] { arg, context });
            }
            catch (TargetInvocationException ex)
            {
                Rethrow(ex);
                throw;
            }
        }

        // Callers see the business layer's own exception, not the reflection wrapper.
        internal static void Rethrow(TargetInvocationException ex)
        {
            Exception inner = ex.InnerException;
            while (inner is TargetInvocationException && inner.InnerException != null)
                inner = inner.InnerException;
            if (inner != null)
                ExceptionDispatchInfo.Capture(inner).Throw();
            throw ex;
        }
    }
}
