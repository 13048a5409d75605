' Writes plain or lightly marked-up text into a RichTextBox that must first be assigned to RTFBox.
' OutText inserts text at the current selection, optionally followed by a line break. fOutText
' first expands tab markers, then handles inline style tags, emitting each piece through
' SelectedText so the output builds up at the caret.
Option Explicit On

Public Class RTFText

    ''' <summary>
    ''' Carriage return plus line feed, written after the text when CrLf is True.
    ''' </summary>
    Public Shared cCrLf As String = Convert.ToChar(13).ToString() & _
                                    Convert.ToChar(10).ToString()

    Public Sub New()
        MyBase.New()
        _RTFBox = Nothing
    End Sub

    Private _RTFBox As System.Windows.Forms.RichTextBox
    Public Property RTFBox As System.Windows.Forms.RichTextBox
        Get
            Return _RTFBox
        End Get
        Set(ByVal value As System.Windows.Forms.RichTextBox)
            _RTFBox = value
        End Set
    End Property

    Public Sub Clear()
        ' Only Clear tolerates an unassigned box; OutText and fOutText need RTFBox set.
        If _RTFBox IsNot Nothing Then _RTFBox.Clear()
    End Sub

    Public Sub OutText(Optional ByVal Text As String = "",
                       Optional ByVal CrLf As Boolean = True)
        With _RTFBox
            ' Setting SelectedText replaces the selection or inserts at the caret and leaves the
            ' caret after the new text, so successive calls append in order.
            If Text.Length > 0 Then .SelectedText = Text
            If CrLf Then .SelectedText = cCrLf
        End With
    End Sub

    Public Sub fOutText(Optional ByVal FText As String = "",
                        Optional ByVal CrLf As Boolean = True)

        Dim i, j, k As Integer
        Dim s1, s2 As String

        Dim xText As String = FText

        ' Tab markers are the literal characters \t[ followed by a count and ]. For "a\t[3]b": i =
        ' 1, j = 4, k = 4 (the last digit, or j when no ] follows), n = 3, giving "a\t\t\tb". A
        ' count that is not a number makes Convert.ToInt32 throw, and this method does not catch
        ' it.
        Do
            i = xText.IndexOf("\t[")
            If i < 0 Then Exit Do
            j = i + 3
            k = xText.Substring(j + 1).IndexOf("]"c) + j
            If k < j Then k = j

            Dim ix, n As Integer

            n = Convert.ToInt32(xText.Substring(j, k + 1 - j))
            s2 = ""
            For ix = 1 To n
                s2 += "\t"
            Next
            xText = xText.Substring(0, j - 3) + s2 + xText.Substring(k + 2)

        Loop While xText.IndexOf("\t[") <> -1
        ' Every remaining two-character \t, whether expanded or written directly, becomes a real
        ' tab character.
        xText = xText.Replace("\t", Convert.ToChar(9).ToString())


        ' Style tags take the form </TAG/text/>: "Hi </bold/World/> !" writes "Hi ", then "World"
        ' in bold, then continues with " !". Tag names match regardless of case.
        Do
            i = xText.IndexOf("</")
            If i = -1 Then Exit Do
            If i > 0 Then _RTFBox.SelectedText = xText.Substring(0, i)

            xText = xText.Substring(i + 2)
            j = xText.IndexOf("/"c)
            ' k is the absolute position of the first "/>" after the tag name, so the tagged text
            ' may itself contain single slashes.
            k = xText.Substring(j).IndexOf("/>") + j

            s1 = xText.Substring(0, j).ToUpper
            s2 = xText.Substring(j + 1, k - j - 1)
            xText = xText.Substring(k + 2)

            Select Case s1
                Case "BOLD"
                    With _RTFBox
                        ' The style is added to the box's base Font, not to the current selection
                        ' font, and SelectionFont goes back to that base font afterwards.
                        .SelectionFont = New System.Drawing.Font(.Font.Name,
                                                                 .Font.Size,
                                                                 .Font.Style Or System.Drawing.FontStyle.Bold)
                        .SelectedText = s2
                        .SelectionFont = .Font
                    End With

                Case "UNL"
                    With _RTFBox
                        .SelectionFont = New System.Drawing.Font(.Font.Name,
                                                                 .Font.Size, _
                                                                 .Font.Style Or System.Drawing.FontStyle.Underline)
                        .SelectedText = s2
                        .SelectionFont = .Font
                    End With

                Case "ITA"
                    With _RTFBox
                        .SelectionFont = New System.Drawing.Font(.Font.Name,
                                                                 .Font.Size,
                                                                 .Font.Style Or System.Drawing.FontStyle.Italic)
                        .SelectedText = s2
                        .SelectionFont = .Font
                    End With

                Case "STO"
                    With _RTFBox
                        .SelectionFont = New System.Drawing.Font(.Font.Name,
                                                                 .Font.Size,
                                                                 .Font.Style Or System.Drawing.FontStyle.Strikeout)
                        .SelectedText = s2
                        .SelectionFont = .Font
                    End With

                Case Else
                    ' Unknown tag names still emit their text, without formatting.
                    _RTFBox.SelectedText = s2
            End Select

        Loop
        ' Whatever follows the last tag is written unformatted.
        If xText <> "" Then _RTFBox.SelectedText = xText

        If CrLf Then _RTFBox.SelectedText = cCrLf
    End Sub
End Class
