' Stand-in for the outside helper library ConvenientLib, not its own code: the reader-to-object
' mapping and the conversions the plug-in calls.
Imports System.Reflection

Namespace ConvenientLib.Common.Sqls
    Public Module DataReaderEx
        ''' <summary>
        ''' Sets each writable property of obj from the reader column of the same name once the
        ''' column's prefix up to the first "_" is dropped, ignoring case (it_chart → Chart,
        ''' ldl_g1_b → G1_b). NULL columns and columns without a property are passed over.
        ''' </summary>
        Public Sub SetProperties(Of T)(obj As T, dr As IDataReader)
            Dim props = obj.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance) _
                .Where(Function(p) p.CanWrite) _
                .ToDictionary(Function(p) p.Name, StringComparer.OrdinalIgnoreCase)
            For i = 0 To dr.FieldCount - 1
                Dim name = dr.GetName(i)
                Dim key = name.Substring(name.IndexOf("_"c) + 1)
                Dim prop As PropertyInfo = Nothing
                If dr.IsDBNull(i) OrElse Not props.TryGetValue(key, prop) Then Continue For
                Dim target = If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType)
                prop.SetValue(obj, Convert.ChangeType(dr.GetValue(i), target))
            Next
        End Sub
    End Module
End Namespace
