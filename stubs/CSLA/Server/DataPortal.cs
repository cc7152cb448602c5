// Stands in for the CSLA business framework: the server data portal that creates business objects and runs their DataPortal_XYZ methods.
using System;
using System.Data;
using System.Reflection;

namespace CSLA.Server
{
    internal class DataPortal
    {
        public DataPortal()
        {
        }

        /// <summary>
        /// None of these methods reads the context argument. The real CSLA server portal uses it to
        /// set the thread's principal when CSLA's own authentication is in use.
        /// </summary>
        public object Create(object Criteria, DataPortalContext context)
        {
            object obj = CreateBusinessObject(CSLA.DataPortal.GetObjectType(Criteria));
            CallMethod(obj, "DataPortal_Create", Criteria);
            return obj;
        }

        // Returns the object even when nothing was found; it then simply stays new.
        public object Fetch(object Criteria, DataPortalContext context)
        {
            object obj = CreateBusinessObject(CSLA.DataPortal.GetObjectType(Criteria));
            CallMethod(obj, "DataPortal_Fetch", Criteria);
            return obj;
        }

        // Works on the instance it is given.
        public object Update(object obj, DataPortalContext context)
        {
            CallMethod(obj, "DataPortal_Update");
            return obj;
        }

        public void Delete(object Criteria, DataPortalContext context)
        {
            object obj = CreateBusinessObject(CSLA.DataPortal.GetObjectType(Criteria));
            CallMethod(obj, "DataPortal_Delete", Criteria);
        }

        public DataSet FetchDataSet(Type TypetoCreate, object Filters, int nLevel, DataPortalContext context)
        {
            object obj = CreateBusinessObject(TypetoCreate);
            return (DataSet)CallMethod(obj, "DataPortal_FetchDataSet", Filters, nLevel);
        }

        public object FetchList(Type TypetoCreate, object Filters, int nLevel, DataPortalContext context)
        {
            object obj = CreateBusinessObject(TypetoCreate);
            return CallMethod(obj, "DataPortal_FetchList", Filters, nLevel);
        }

        public object FetchList2(Type TypetoCreate, string strWhereClause, int nLevel, DataPortalContext context)
        {
            object obj = CreateBusinessObject(TypetoCreate);
            return CallMethod(obj, "DataPortal_FetchList2", strWhereClause, nLevel);
        }

        public object LoadRelatedChildren(object objBO, string PropertyName, int nLevel, DataPortalContext context)
        {
            return CallMethod(objBO, "DataPortal_LoadRelatedChildren", PropertyName, nLevel);
        }

        // Business classes hide their constructors, so non-public ones are used too.
        private static object CreateBusinessObject(Type type)
        {
            if (type == null)
                throw new ArgumentNullException("type");
            return Activator.CreateInstance(type, true);
        }

        // The most derived method of that name taking paramCount arguments (-1: any count).
        internal static MethodInfo FindMethod(Type type, string name, int paramCount)
        {
            for (Type t = type; t != null; t = t.BaseType)
            {
                foreach (MethodInfo method in t.GetMethods(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
                {
                    if (method.Name != name)
                        continue;
                    if (paramCount < 0 || method.GetParameters().Length == paramCount)
                        return method;
                }
            }
            return null;
        }

        private static object CallMethod(object obj, string name, params object[] args)
        {
            MethodInfo method = FindMethod(obj.GetType(), name, args.Length);
            if (method == null)
                throw new NotSupportedException(obj.GetType().Name + " has no method " + name);
            try
            {
                return method.Invoke(obj, args);
            }
            catch (TargetInvocationException ex)
            {
                CSLA.DataPortal.Rethrow(ex);
                throw;
            }
        }
    }
}
