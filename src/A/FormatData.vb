Namespace A
''' <summary>
''' Holds only fields. ap, SaveEnabled, ak and an have initializers, and every array field starts as
''' Nothing.
''' </summary>
Friend NotInheritable Class FormatData

    Friend A As String

    Friend ak As DJ = DJ.A

    Friend al() As Byte

    Friend am As Integer

    Friend B() As Byte

    Friend an As EJ = EJ.A

    Friend SizeField() As Byte

    Friend SizeFieldEnd() As Byte
    Friend E() As Byte

    Friend ao As Integer

    Friend F() As Byte
    Friend ap As String = "root/vd5"
    Friend aq() As Boolean

    Friend SaveEnabled As Boolean = True
End Class
End Namespace
