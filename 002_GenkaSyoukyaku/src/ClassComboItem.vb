' Holds an id and a name and round-trips them through "id:name" text. ToString joins the two parts
' with a colon, and FromFormatted splits such text back into a new instance.
Imports Microsoft.VisualBasic
Imports System

Public Class ClassComboItem
    Private _name, _id As String
    Public Sub New(ByVal id As String, ByVal name As String)
        _id = id
        _name = name
    End Sub
    Public Property Name() As String
        Get
            Return Me._name
        End Get
        Set(ByVal value As String)
            Me._name = value
        End Set
    End Property
    Public Property Id() As String
        Get
            Return Me._id
        End Get
        Set(ByVal value As String)
            Me._id = value
        End Set
    End Property

    ''' <summary>
    ''' ID:名称 の形でフォーマットしたものを返します。
    ''' </summary>
    Public Overrides Function ToString() As String
        ' When both parts are empty, the result is an empty string rather than a bare colon.
        If _id <> "" Or _name <> "" Then
            Return String.Format("{0}:{1}", Me._id, Me._name)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' ToString() によりフォーマットした文字列からインスタンスを生成します。
    ''' </summary>
    Public Shared Function FromFormatted(ByVal value As String) As ClassComboItem
        If value IsNot Nothing Then
            Dim res() As String = value.Split(":"c)
            ' Exactly one colon is required. Nothing, text without a colon, or a part containing a
            ' colon (for example "1:a:b" splits into 3) all yield Nothing.
            If res.Length = 2 Then
                Return New ClassComboItem(res(0), res(1))
            End If
        End If
        Return Nothing
    End Function

End Class
