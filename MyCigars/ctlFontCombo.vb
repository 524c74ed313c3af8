Imports System.Drawing.Text

' A ComboBox that lists the installed font families, each drawn in its own font.
Public Class ctlFontCombo
    Inherits ComboBox

    ''' <summary>
    ''' Each installed family is added by name as a plain string, and OnDrawItem reads those strings
    ''' back to build the fonts it draws with.
    ''' </summary>
    Public Sub ReloadFonts()
        Items.Clear()
        For Each family As FontFamily In New InstalledFontCollection().Families
            Items.Add(family.Name)
        Next
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        ' An index of -1 means there is no item to draw, so only the background is painted.
        If e.Index >= 0 Then
            Dim strName As String = CStr(Items(e.Index))
            Try
                ' Every name is drawn at the control's own font size, so only the typeface changes
                ' from item to item.
                Using font As New Font(strName, Me.Font.Size)
                    e.Graphics.DrawString(strName, font, New SolidBrush(e.ForeColor), e.Bounds.Location)
                End Using
            Catch
                ' A family that cannot be made into a Font at that size and style is drawn in the
                ' control's own font instead.
                e.Graphics.DrawString(strName, Me.Font, New SolidBrush(e.ForeColor), e.Bounds.Location)
            End Try
        End If
        MyBase.OnDrawItem(e)
    End Sub

End Class
