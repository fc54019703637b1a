''' <summary>
''' Stand-in for what Windows Forms does on Windows when a form's .resx holds a ListViewGroup (the
''' designer's listViewEx1.Groups entries): Mono's ListViewGroup deserialization constructor leaves the
''' group's item collection unset, so adding such a group to ListView.Groups throws NullReferenceException.
''' The .resx stores each group as this holder instead; deserializing it gives a new, complete
''' ListViewGroup with the stored header, name, tag and alignment (IObjectReference).
''' </summary>
<Serializable>
Public Class ListViewGroupResource
    Implements Runtime.Serialization.IObjectReference

    Public Header As String
    Public Name As String
    Public Tag As Object
    Public HeaderAlignment As HorizontalAlignment

    Public Function GetRealObject(ByVal context As Runtime.Serialization.StreamingContext) As Object Implements Runtime.Serialization.IObjectReference.GetRealObject
        Dim g As New ListViewGroup(Header, HeaderAlignment)
        g.Name = Name
        g.Tag = Tag
        Return g
    End Function
End Class
