''' <summary>
''' Centers the form on the primary screen when it loads by halving the spare width and height. CInt
''' rounds halves to even, so 559.5 becomes 560.
''' </summary>
Public Class Start

    'Form mitte setzen
    Private Sub Start_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim screen_breite As Int32
        Dim screen_hoehe As Int32

        screen_breite = Screen.PrimaryScreen.Bounds.Width
        screen_hoehe = Screen.PrimaryScreen.Bounds.Height
        Dim breite_rest As Int32 = screen_breite - Me.Width
        Dim hoehe_rest As Int32 = screen_hoehe - Me.Height
        Me.Location = New Point(CInt(breite_rest / 2), CInt(hoehe_rest / 2))

    End Sub

End Class
