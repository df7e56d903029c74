Imports System.IO

Namespace GedShow003
    ' Helpers of the GedShow tests: the program's start (default instance, trial message answered), the small GEDCOM,
    ' modal dialogs with input fields (a child program's windows on the X display: tests/Common/XDisplay.vb).
    Public Module GedShowHelp

        ''' <summary>Writes the test GEDCOM: 40 persons (I3 without NAME), one family with 38 children, one record of each other type.</summary>
        Public Sub WriteGed(sFile As String)
            Dim l As New List(Of String) From {
                "0 HEAD", "1 SOUR Test", "1 GEDC", "2 VERS 5.5.1", "1 CHAR UTF-8",
                "0 @I1@ INDI", "1 NAME Johann /Meier/", "1 BIRT", "2 DATE 12 MAR 1850", "1 DEAT", "2 DATE 1901", "1 FAMS @F1@", "1 NOTE @N1@",
                "0 @I2@ INDI", "1 NAME Anna /Schulz/", "1 BIRT", "2 DATE 1855", "1 FAMS @F1@", "1 SOUR @S1@",
                "0 @I3@ INDI", "1 SEX M", "1 FAMC @F1@"}
            For i As Integer = 4 To 40
                l.AddRange({"0 @I" & i & "@ INDI", "1 NAME Kind" & i & " /Meier/", "1 FAMC @F1@"})
            Next
            l.AddRange({"0 @F1@ FAM", "1 HUSB @I1@", "1 WIFE @I2@"})
            For i As Integer = 3 To 40
                l.Add("1 CHIL @I" & i & "@")
            Next
            l.AddRange({"1 OBJE @O1@", "0 @N1@ NOTE Erste Notiz", "1 CONT zweite Zeile",
                        "0 @S1@ SOUR", "1 TITL Kirchenbuch Neustadt", "1 AUTH Pfarramt", "1 REPO @R1@",
                        "0 @O1@ OBJE", "1 FILE bild.jpg", "0 @L1@ _LOC", "1 NAME Neustadt", "0 @R1@ REPO", "1 NAME Archiv Neustadt", "0 TRLR"})
            File.WriteAllLines(sFile, l)
        End Sub

        ''' <summary>Starts GedShow's main form as the program does (default instance, Load) and answers the trial message;
        ''' returns the texts of the windows answered.</summary>
        Public Function StartGedShow(ByRef seen As List(Of String)) As GedShow.frmGedShow
            Dim f As GedShow.frmGedShow = GedShow.My.MyProject.Forms.frmGedShow
            seen = Answer(Sub() f.Show(), DialogResult.OK)
            Application.DoEvents()
            Return f
        End Function

        ''' <summary>Runs act; each modal form that opens meanwhile goes in turn to the next handler, which fills and closes it.</summary>
        Public Sub Modal(act As Action, ParamArray handlers() As Action(Of Form))
            Dim iNext As Integer = 0
            Dim last As Form = Nothing
            RunWithTimer(act,
                Sub(t)
                    If last IsNot Nothing AndAlso Not last.IsDisposed AndAlso last.Visible Then Return
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If f.Modal AndAlso f.Visible Then
                            last = f
                            If iNext < handlers.Length Then handlers(iNext)(f) Else f.DialogResult = DialogResult.Cancel
                            iNext += 1
                            Exit For
                        End If
                    Next
                End Sub)
        End Sub

        ''' <summary>Right-click on row i of a ListBox.</summary>
        Public Sub RightClick(l As ListBox, i As Integer)
            Dim r As Rectangle = l.GetItemRectangle(i)
            RaiseOn(l, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, r.X + 5, r.Y + r.Height \ 2, 0))
        End Sub

        ''' <summary>Double-click on row i of a ListBox.</summary>
        Public Sub DoubleClick(l As ListBox, i As Integer)
            l.SelectedIndex = i
            RaiseOn(l, "OnDoubleClick", EventArgs.Empty)
        End Sub

        ''' <summary>The record windows (frmShowRec) open now, oldest first.</summary>
        Public Function RecWindows() As List(Of GedShow.frmShowRec)
            Return Application.OpenForms.OfType(Of GedShow.frmShowRec)().ToList()
        End Function

    End Module

End Namespace
