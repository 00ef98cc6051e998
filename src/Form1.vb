' Builds a word-lookup window whose buttons filter a dictionary and show the matches in List1. The
' dictionary is loaded once in Form1_Load into the shared words array. The constructor creates
' every control in code and places them in three group boxes. Each Click handler clears List1,
' scans all of words, and adds a "<< No Results >>" line when nothing matched. The crossword
' finder works in two steps: Command5 validates a length, stores it in crossl and shows that many
' one-letter boxes, then Command6 matches words of that length against the filled boxes, and
' Command7 returns to setup.
Imports System.IO

Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dictionary entries, one per line of the word file; filled in Form1_Load and only read by the
    ''' Click handlers, which all loop over it in file order.
    ''' </summary>
    Dim words() As String
    ''' <summary>
    ''' Word length chosen in the crossword finder; Command5 sets it and Command6 uses it both as
    ''' the required word length and as the number of letter boxes to check.
    ''' </summary>
    Dim crossl As Integer

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Builds every control in code; the visibility set here is the starting state of the crossword
    ''' finder that Command7 later restores.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Set form properties
        Me.Text = "Word Searcher"
        Me.ClientSize = New System.Drawing.Size(364, 370)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        ' The icon is read from 1.ico beside the executable, so that file must be present for the
        ' form to be constructed.
        Me.Icon = New System.Drawing.Icon(Application.StartupPath & "\1.ico")

        'Create frame1
        Frame1 = New GroupBox() With
            {.Text = "Search parts",
        .ForeColor = System.Drawing.Color.Black,
        .Size = New System.Drawing.Size(345, 97),
        .Location = New System.Drawing.Point(8, 8)
            }


        'Create frame2
        Frame2 = New GroupBox() With {
            .Text = "Unscramble",
            .ForeColor = System.Drawing.Color.Black,
            .Size = New System.Drawing.Size(345, 49),
            .Location = New System.Drawing.Point(8, 112)
        }

        'Create frame3
        Frame3 = New GroupBox() With {
            .Text = "Crossword finder",
            .ForeColor = System.Drawing.Color.Black,
            .Size = New System.Drawing.Size(345, 65),
            .Location = New System.Drawing.Point(8, 168)
        }


        ' Create textboxes
        ' Define textboxes
        For i As Integer = 0 To Text6.Length - 1
            ' Letter boxes sit in a row 16 pixels apart (14 wide plus a 2 pixel gap), so box i
            ' starts at x = 8 + 16i, e.g. box 3 at 56; MaxLength 1 keeps each to a single letter,
            ' and they stay hidden until Command5 shows them.
            Text6(i) = New TextBox() With {
            .Size = New System.Drawing.Size(14, 19),
        .Location = New System.Drawing.Point(8 + (i * 16), 24),
        .MaxLength = 1,
        .Visible = False
    }
            Frame3.Controls.Add(Text6(i))
        Next
        ' Text5 and Label5 share the top of Frame3 with the letter boxes; they are hidden whenever
        ' the boxes are shown, so the two sets never appear together.
        Text5 = New TextBox With {
            .Size = New System.Drawing.Size(49, 19),
           .Location = New System.Drawing.Point(119, 16)
        }
        Frame3.Controls.Add(Text5)

        ' Create Text4
        Text4 = New TextBox With {
            .Size = New System.Drawing.Size(113, 19),
            .Location = New System.Drawing.Point(115, 16)
        }
        Frame2.Controls.Add(Text4)

        ' Create Command1
        Command1 = New Button With {
            .Text = "Search",
            .Size = New System.Drawing.Size(73, 19),
         .Location = New System.Drawing.Point(256, 18),
            .AutoSize = True
        }
        Frame1.Controls.Add(Command1)

        ' Create Text1
        Text1 = New TextBox With {
            .Size = New System.Drawing.Size(66, 19),
            .Location = New System.Drawing.Point(169, 20)
        }
        Frame1.Controls.Add(Text1)
        ' Create Text2
        Text2 = New TextBox With {
            .Size = New System.Drawing.Size(66, 19),
            .Location = New System.Drawing.Point(169, 44)
        }
        Frame1.Controls.Add(Text2)

        ' Create Text3

        Text3 = New TextBox With {
            .Size = New System.Drawing.Size(66, 19),
            .Location = New System.Drawing.Point(169, 68)
        }
        Frame1.Controls.Add(Text3)

        ' Create Command2
        Command2 = New Button With {
            .Text = "Search",
            .Size = New System.Drawing.Size(73, 19),
            .Location = New System.Drawing.Point(256, 42),
            .AutoSize = True
        }
        Frame1.Controls.Add(Command2)

        ' Create Command3
        Command3 = New Button With {
            .Text = "Search",
           .Size = New System.Drawing.Size(73, 19),
            .Location = New System.Drawing.Point(256, 66),
            .AutoSize = True
        }
        Frame1.Controls.Add(Command3)

        ' Create Command4
        Command4 = New Button With {
            .Text = "Unscramble",
            .Size = New System.Drawing.Size(81, 19),
            .Location = New System.Drawing.Point(248, 14),
           .AutoSize = True
        }
        Frame2.Controls.Add(Command4)
        ' Setup line and the hidden Search and New word buttons alternate: Command5 is visible in
        ' the setup state, Command6 and Command7 only after a valid length is entered.
        Command5 = New Button With {
            .Text = "Setup line",
            .Size = New System.Drawing.Size(81, 19),
            .Location = New System.Drawing.Point(248, 14),
            .AutoSize = True
        }
        Frame3.Controls.Add(Command5)
        Command6 = New Button With {
            .Text = "Search",
            .Size = New System.Drawing.Size(73, 19),
            .Location = New System.Drawing.Point(256, 11),
            .AutoSize = True,
            .Visible = False
        }
        Frame3.Controls.Add(Command6)
        Command7 = New Button With {
            .Text = "New word",
            .Size = New System.Drawing.Size(73, 17),
            .Location = New System.Drawing.Point(256, 35),
            .AutoSize = True,
            .Visible = False
        }
        Frame3.Controls.Add(Command7)

        ' Create label1
        Label1 = New Label With {
            .Text = "Search words beginning with",
          .Font = New Drawing.Font("MS Sans Serif", 8.25, FontStyle.Regular),
      .Size = New System.Drawing.Size(169, 17),
      .Location = New Point(16, 24)
        }
        Frame1.Controls.Add(Label1)

        'create label2
        Label2 = New Label With {
            .Text = "Search words ending with",
          .Font = New Drawing.Font("MS Sans Serif", 8.25, FontStyle.Regular),
      .Size = New System.Drawing.Size(169, 17),
      .Location = New Point(16, 48)
        }
        Frame1.Controls.Add(Label2)

        'create label3
        Label3 = New Label With {
            .Text = "Search words with part",
          .Font = New Drawing.Font("MS Sans Serif", 8.25, FontStyle.Regular),
      .Size = New System.Drawing.Size(161, 17),
      .Location = New Point(16, 72)
        }
        Frame1.Controls.Add(Label3)

        ' Create label4
        Label4 = New Label With {
            .Text = "Make words from",
          .Font = New Drawing.Font("MS Sans Serif", 8.25, FontStyle.Regular),
      .Size = New System.Drawing.Size(105, 17),
      .Location = New Point(16, 18)
        }
        Frame2.Controls.Add(Label4)

        'create label5
        Label5 = New Label With {
            .Text = "How many letters",
          .Font = New Drawing.Font("MS Sans Serif", 8.25, FontStyle.Regular),
      .Size = New System.Drawing.Size(129, 17),
      .Location = New Point(16, 18)
        }
        Frame3.Controls.Add(Label5)

        ' Create listbox
        List1 = New ListBox With {
            .Size = New System.Drawing.Size(345, 121),
            .Location = New System.Drawing.Point(8, 240)
        }

        ' Add controls to the form
        Me.Controls.AddRange({List1, Frame1, Frame2, Frame3})


    End Sub

#End Region

    ''' <summary>
    ''' Lists words beginning with Text1's text using String.StartsWith, which compares with the
    ''' current culture and is case-sensitive, so "Ca" does not match "cat".
    ''' </summary>
    Private Sub Command1_Click(sender As Object, e As EventArgs) Handles Command1.Click
        List1.Items.Clear()
        ' An empty prefix is skipped because every string starts with an empty string, which would
        ' list the whole dictionary.
        If Not String.IsNullOrEmpty(Text1.Text) Then
            Dim str As String = Text1.Text
            For i As Integer = 0 To words.Length - 1
                If words(i).StartsWith(str) Then
                    List1.Items.Add(words(i))
                End If
            Next
        End If
        ' The placeholder line is added only when nothing matched, so List1 never ends up blank
        ' after a search.
        If List1.Items.Count = 0 Then
            List1.Items.Add("<< No Results >>")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Command1 but with EndsWith, so "ing" matches "sing" and "bring"; an empty
    ''' suffix is skipped for the same reason.
    ''' </summary>
    Private Sub Command2_Click(sender As Object, e As EventArgs) Handles Command2.Click
        List1.Items.Clear()
        If Not String.IsNullOrEmpty(Text2.Text) Then
            Dim str As String = Text2.Text
            For i As Integer = 0 To words.Length - 1
                If words(i).EndsWith(str) Then
                    List1.Items.Add(words(i))
                End If
            Next
        End If
        If List1.Items.Count = 0 Then
            List1.Items.Add("<< No Results >>")
        End If
    End Sub

    ''' <summary>
    ''' Lists words containing Text3's text anywhere; Contains compares ordinally, so case and exact
    ''' characters must match.
    ''' </summary>
    Private Sub Command3_Click(sender As Object, e As EventArgs) Handles Command3.Click
        List1.Items.Clear()
        If Not String.IsNullOrEmpty(Text3.Text) Then
            Dim str As String = Text3.Text
            For i As Integer = 0 To words.Length - 1
                If words(i).Contains(str) Then
                    List1.Items.Add(words(i))
                End If
            Next
        End If
        If List1.Items.Count = 0 Then
            List1.Items.Add("<< No Results >>")
        End If
    End Sub

    ''' <summary>
    ''' Finds words that use exactly the letters typed in Text4, each letter once, by first
    ''' requiring equal length and then consuming letters from a working copy of the input.
    ''' </summary>
    Private Sub Command4_Click(sender As Object, e As EventArgs) Handles Command4.Click
        List1.Items.Clear()
        ' With an empty Text4 the length is zero, so only empty entries in words can match.
        Dim length As Integer = Text4.Text.Length
        For i As Integer = 0 To words.Length - 1
            If words(i).Length = length Then
                Dim lettersLeft As String = Text4.Text
                Dim isMatch As Boolean = True
                For j As Integer = 0 To length - 1
                    ' Each letter of the candidate must still be available, and removing the found
                    ' letter means repeated letters need repeats in the input. Example: input
                    ' "tea", word "eat": e leaves "ta", a leaves "t", t leaves "", a match; word
                    ' "tee": t leaves "ea", e leaves "a", the second e is not found, so it is
                    ' rejected.
                    Dim charIndex As Integer = lettersLeft.IndexOf(words(i)(j))
                    If charIndex = -1 Then
                        isMatch = False
                        Exit For
                    End If
                    lettersLeft = lettersLeft.Remove(charIndex, 1)
                Next
                If isMatch Then
                    List1.Items.Add(words(i))
                End If
            End If
        Next
        If List1.Items.Count = 0 Then
            List1.Items.Add("<< No Results >>")
        End If
    End Sub

    ''' <summary>
    ''' Accepts the crossword length only if it parses as an integer below 16, then swaps the setup
    ''' controls for the search controls and shows the first crossl letter boxes.
    ''' </summary>
    Private Sub Command5_Click(sender As Object, e As EventArgs) Handles Command5.Click
        Dim num As Integer
        If Integer.TryParse(Text5.Text, num) AndAlso num < 16 Then
            Command5.Visible = False
            Text5.Visible = False
            Label5.Visible = False
            Command6.Visible = True
            Command7.Visible = True
            crossl = num

            ' Boxes 0 to crossl-1 are shown left to right; a zero or negative value shows none.
            For i As Integer = 0 To crossl - 1
                Text6(i).Visible = True
            Next
        Else
            MessageBox.Show("Must be numeric and less than 16", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Lists words whose length equals crossl and whose letters agree with every filled box, with
    ''' empty boxes acting as wildcards. Example: crossl 4 with boxes "c", "", "", "e" matches
    ''' "cake" and "cute".
    ''' </summary>
    Private Sub Command6_Click(sender As Object, e As EventArgs) Handles Command6.Click
        List1.Items.Clear()
        ' This header takes the first list slot, so a count of 1 after the loop means no word
        ' matched.
        List1.Items.Add("<< Possible answers >>")
        For i As Integer = 0 To words.Length - 1
            Dim word As String = words(i)
            Dim match As Boolean = True
            If word.Length = crossl Then
                For j As Integer = 0 To crossl - 1
                    If Not String.IsNullOrEmpty(Text6(j).Text) Then
                        ' Compares the word's letter at position j with the box's single
                        ' character; one mismatch stops checking that word.
                        If word(j) = Text6(j).Text Then
                            Continue For
                        Else
                            match = False
                            Exit For
                        End If
                    End If
                Next
                If match Then
                    List1.Items.Add(words(i))
                End If
            End If
        Next
        ' Replaces the lone header with the no-results line.
        If List1.Items.Count = 1 Then
            List1.Items.Clear()
            List1.Items.Add("<< No Results >>")
        End If
    End Sub

    ''' <summary>
    ''' Returns Frame3 to its setup state by clearing and hiding every letter box and showing the
    ''' length entry again; crossl is left as is and is overwritten on the next valid setup.
    ''' </summary>
    Private Sub Command7_Click(sender As Object, e As EventArgs) Handles Command7.Click
        Command6.Visible = False
        Command5.Visible = True
        Text5.Visible = True
        Text5.Text = ""
        Label5.Visible = True
        For i As Integer = 0 To Text6.Length - 1
            Text6(i).Text = ""
            Text6(i).Visible = False
        Next
        List1.Items.Clear()
        Command7.Visible = False
    End Sub

    ''' <summary>
    ''' Loads the dictionary before the form is shown; if the file is missing, words becomes an
    ''' empty array, so the handlers' loops run zero times and they report no results.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim filePath As String = Path.Combine(Application.StartupPath, "wordsdic.DIC")
        If File.Exists(filePath) Then
            words = File.ReadAllLines(filePath)
        Else
            words = New String() {}
        End If
        ' Hides all letter boxes again so the crossword finder starts in its setup state.
        For i As Integer = 0 To Text6.Length - 1
            Text6(i).Visible = False
        Next
    End Sub

End Class
