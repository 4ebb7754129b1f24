''' <summary>
''' Checks a ClassicHat task only through its public members. Restored builds one from hand-written
''' XmlState text, and the tests read back SasCode and XmlState or work its modal dialog through
''' Drive. Text the task does not take as state leaves the earlier size in place, and a size typed
''' in the dialog counts only when OK is clicked.
''' </summary>
Public Class ClassicHatTests

    Private Shared Function Restored(ByVal size As Integer) As ClassicHat
        Dim hat As New ClassicHat
        hat.XmlState = "<ClassicHat><Size>" & size & "</Size></ClassicHat>"
        Return hat
    End Function

    <Fact>
    Public Sub SasCodeWritesTheDataStepAndG3dForTheRestoredSize()
        Dim expected As String = String.Join(Environment.NewLine,
            "data hat;", "do x = -7 to 7 by .5;", "do y = -7 to 7 by .5;", "z = sin(sqrt(y*y + x*x));",
            "output;", "end;", "end;", "proc g3d; plot y*x=z; run;", "")
        ' With size 7 both loops run from -7 to 7 by .5, so the restored size is both the lower
        ' bound (negated) and the upper bound.
        Assert.Equal(expected, Restored(7).SasCode)
    End Sub

    <Fact>
    Public Sub XmlStateRoundTripsAndForeignTextKeepsTheSize()
        Dim hat As ClassicHat = Restored(9)
        Assert.Equal("<ClassicHat><Size>9</Size></ClassicHat>", hat.XmlState)
        Assert.Equal(hat.XmlState, Restored(9).XmlState)
        ' A different root element, a non-integer size, empty text and Nothing must each leave the
        ' size at 9.
        For Each foreign As String In {"<Hat><Size>3</Size></Hat>", "<ClassicHat><Size>3.5</Size></ClassicHat>", "", Nothing}
            hat.XmlState = foreign
            Assert.Contains("<Size>9</Size>", hat.XmlState)
        Next
    End Sub

    ''' <summary>
    ''' Sets txtSize once for each typed text, in order, then clicks the named button to close the
    ''' dialog, and returns what Show gave.
    ''' </summary>
    Private Shared Function ShowTyping(ByVal hat As ClassicHat, ByVal button As String, ParamArray typed As String()) As ShowResult
        Return Drive(Function() hat.Show(Nothing),
            Sub(dialog)
                For Each text As String In typed
                    Find(Of TextBox)(dialog, "txtSize").Text = text
                Next
                Find(Of Button)(dialog, button).PerformClick()
            End Sub)
    End Function

    <Fact>
    Public Sub ShowChangesTheSizeOnlyOnOkAndKeepsTheLastValidNumber()
        Dim hat As New ClassicHat
        Assert.Equal(ShowResult.OK, ShowTyping(hat, "btnOK", "7"))
        Assert.Contains("<Size>7</Size>", hat.XmlState)

        Assert.Equal(ShowResult.CANCEL, ShowTyping(hat, "btnCancel", "8"))
        Assert.Contains("<Size>7</Size>", hat.XmlState)

        ' "12a" is typed after "12", yet OK commits 12, so text that is not a whole number does
        ' not replace the last number typed.
        Assert.Equal(ShowResult.OK, ShowTyping(hat, "btnOK", "12", "12a"))
        Assert.Contains("<Size>12</Size>", hat.XmlState)
    End Sub

End Class
