Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Shared reflection and copy helpers for the layout classes; every Clone method in this
''' library goes through CloneIt.
''' </summary>
Friend Class HelpFunctions

    'clones any given object
    Public Shared Function CloneIt(ByVal obj As Object) As Object
        Dim xstream As New MemoryStream
        Dim xformatter As New BinaryFormatter
        ' Serializing writes the whole object graph reachable from obj, Parent back-references
        ' included, so the copy is deep and every object in that graph must be marked
        ' Serializable or this throws.
        xformatter.Serialize(xstream, obj)
        ' Serialize leaves the stream positioned at its end, and Deserialize reads from the
        ' current position, so the stream must be rewound first.
        xstream.Position = 0
        CloneIt = xformatter.Deserialize(xstream)
    End Function

    'returns a method for a given type
    Public Shared Function GetMethod(ByVal ObjectType As Type, ByVal method As String) As MethodInfo
        GetMethod = ObjectType.GetMethod(method, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.FlattenHierarchy)
    End Function

    'calls a method of a given object
    Public Shared Function CallMethod(ByVal obj As Object, ByVal method As String, ByVal ParamArray params() As Object) As Object
        Dim meth As MethodInfo
        Dim result As Object

        meth = GetMethod(obj.GetType, method)

        Try
            ' Invoke wraps any exception thrown by the target method in a
            ' TargetInvocationException, so the handler below rethrows the innermost exception
            ' and callers see the real error.
            result = meth.Invoke(obj, params)
        Catch e As System.Exception
            'throw invocation target exceptions
            Throw e.GetBaseException
        End Try

        Return result
    End Function

End Class
