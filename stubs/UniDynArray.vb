' Stand-in for UniObjects for .NET (IBMU2.UODOTNET): a dynamic array whose fields are split
' by ChrW(254), values by ChrW(253) and subvalues by ChrW(252).
Public Class UniDynArray
    Private Shared ReadOnly Marks() As Char = {ChrW(254), ChrW(253), ChrW(252)}
    Private Text As String

    Public Sub New(ByVal session As UniSession, ByVal value As String)
        Text = If(value, "")
    End Sub

    ' A position of 0 stands for the whole field or value above it.
    Public Function Extract(ByVal field As Integer, Optional ByVal value As Integer = 0, Optional ByVal subValue As Integer = 0) As UniDynArray
        Dim positions() As Integer = {field, value, subValue}
        Dim part As String = Text
        For level As Integer = 0 To 2
            If positions(level) = 0 Then Exit For
            Dim pieces() As String = part.Split(Marks(level))
            part = If(positions(level) <= pieces.Length, pieces(positions(level) - 1), "")
        Next
        Return New UniDynArray(Nothing, part)
    End Function

    Public Sub Replace(ByVal field As Integer, ByVal newText As String)
        Replace(field, 0, 0, newText)
    End Sub

    Public Sub Replace(ByVal field As Integer, ByVal value As Integer, ByVal subValue As Integer, ByVal newText As String)
        Text = Put(Text, {field, value, subValue}, 0, newText)
    End Sub

    Private Shared Function Put(ByVal whole As String, ByVal positions() As Integer, ByVal level As Integer, ByVal newText As String) As String
        If level > 2 OrElse positions(level) = 0 Then Return newText
        Dim pieces As New List(Of String)(whole.Split(Marks(level)))
        Do While pieces.Count < positions(level)
            pieces.Add("")
        Loop
        pieces(positions(level) - 1) = Put(pieces(positions(level) - 1), positions, level + 1, newText)
        Return String.Join(Marks(level), pieces)
    End Function

    Public Function Dcount() As Integer
        Return If(Text = "", 0, Text.Split(Marks(0)).Length)
    End Function

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
