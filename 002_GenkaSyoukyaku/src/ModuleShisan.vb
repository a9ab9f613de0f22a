' Fixed table of three asset categories, each a code with a Japanese name, and GetShisan looks one
' up by a linear search on the code.
Option Strict Off
Option Explicit On
Module ModuleShisan
    Public ShisanCode() As stShisan = New stShisan() {New stShisan(1, "基本財産"), New stShisan(2, "その他の固定資産（有形固定資産）"), New stShisan(3, "その他の固定資産（無形固定資産）")}

    Public Structure stShisan
        Dim Code As Integer
        Dim Name As String
        Public Sub New(ByVal _code As Integer, ByVal _name As String)
            Code = _code
            Name = _name
        End Sub
    End Structure

    Public Function GetShisan(ByVal Code As Integer) As stShisan
        Dim ret As New stShisan
        ' This is the not-found marker: an unknown code such as 4 returns Code -1 and an empty
        ' Name.
        ret.Code = -1
        ret.Name = ""

        For Each stsn As stShisan In ShisanCode
            If stsn.Code = Code Then
                ret = stsn
                Exit For
            End If
        Next

        Return ret
    End Function
End Module
