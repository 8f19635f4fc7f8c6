''' <summary>
''' Holds one record parsed by position: the constructor splits the text on whitespace and stores
''' the first eight tokens. Fewer than eight tokens throws, repeated spaces create empty tokens that
''' shift the later fields, and the fields from pcode onward stay Nothing.
''' </summary>
Public Class WeighingData
    Private opr As String
    Private seq As String
    Private mode As String
    Private mac As String
    Private macGp As String
    Private weighingDate As String
    Private weighingTime As String
    Private name As String
    Private pcode As String
    Private gross As String
    Private tare As String
    Private net As String
    Private low As String
    Private high As String
    Private result As String
    Private totalWeight As String
    Private unit As String

    Public Sub New(ByVal s As String)
        Dim splitedString As String() = s.Split()

        opr = splitedString(0)
        seq = splitedString(1)
        mode = splitedString(2)
        mac = splitedString(3)
        macGp = splitedString(4)
        weighingDate = splitedString(5)
        weighingTime = splitedString(6)
        name = splitedString(7)
    End Sub

End Class
