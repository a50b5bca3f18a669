Imports System.Data.SQLite
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit makes a new instance for each test, so the constructor and Dispose run around every test.
''' Parallel runs are turned off for the assembly, so tests never share the startup-path folder or
''' the dialog timer at once.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly ppmDirectory As String = Path.Combine(Application.StartupPath, "PPMobile Database")
    ''' <summary>
    ''' Each test gets its own temp file, so a source left behind by a failed run can't clash with
    ''' the next one.
    ''' </summary>
    Private ReadOnly source As String = Path.Combine(Path.GetTempPath(), "source-" & Guid.NewGuid().ToString("N") & ".sqb")
    Private ReadOnly form As New Form1()

    Public Sub New()
        ' Deleting any leftover output folder makes each create test start empty, so the rename
        ' test sees exactly one earlier database.
        If Directory.Exists(ppmDirectory) Then Directory.Delete(ppmDirectory, True)
        Using cn As New SQLiteConnection("Data Source=" & source)
            cn.Open()
            ' The source has nine columns but AssertCopied expects eight. With these rows,
            ' ModeSCountry (Ireland) is kept while Country ('IE', 'GB') does not appear in the
            ' copy.
            Using cmd As New SQLiteCommand("CREATE TABLE Aircraft (AircraftID integer PRIMARY KEY, ModeS varchar(6) NOT NULL UNIQUE, ModeSCountry varchar(24), Country varchar(24), Registration varchar(20), ICAOTypeCode varchar(10), Interested BOOLEAN NOT NULL DEFAULT 0, UserTag varchar(5), OperatorFlagCode varchar(20));
                INSERT INTO Aircraft VALUES (1, '4CA1D3', 'Ireland', 'IE', 'EI-DCL', 'B738', 1, 'RYR', 'RYR');
                INSERT INTO Aircraft VALUES (7, '400A0B', 'United Kingdom', 'GB', 'G-EUPT', 'A319', 0, NULL, 'BAW');", cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' Showing the form lets the error test check that it is still visible. ClickThrough skips
        ' this form by reference.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        If Directory.Exists(ppmDirectory) Then Directory.Delete(ppmDirectory, True)
        File.Delete(source)
        File.Delete("Basestation.sqb location")
    End Sub

    ' Presses the buttons of the boxes and dialogs that Form1 opens, and returns their titles:
    ' No to opening the folder, else Yes, OK or Open; the open-file dialog gets the source's path.
    Private Function ClickThrough(action As Action) As List(Of String)
        Dim titles As New List(Of String)
        Dim seen As New HashSet(Of Form)
        ' This is a Windows Forms timer, so it ticks on the UI thread. Modal dialogs keep pumping
        ' messages, so while action() blocks in a dialog, the handler can still find and answer
        ' it.
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick,
                Sub()
                    For Each box In Application.OpenForms.Cast(Of Form)().ToList()
                        ' The seen set makes sure each window is handled only once, even if it
                        ' stays open across several ticks.
                        If box Is form OrElse Not box.Visible OrElse Not seen.Add(box) Then Continue For
                        titles.Add(box.Text)
                        If box.Text = "Open" Then box.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "Basestation.sqb").Text = source
                        ' Only the question about opening the folder is answered No. Every other
                        ' box gets its first button labelled Yes, OK or Open.
                        Dim answer = If(box.Text = "PlanePlotter Mobile Database", {"No"}, {"Yes", "OK", "Open"})
                        box.Controls.OfType(Of Button)().First(Function(b) answer.Contains(b.Text)).PerformClick()
                    Next
                End Sub
            timer.Start()
            ' action runs synchronously, so the timer is disposed only after the last box has
            ' closed.
            action()
        End Using
        ' Titles are listed in the order the boxes appeared, and the create tests compare that
        ' order exactly.
        Return titles
    End Function

    Private Sub AssertCopied()
        Using cn As New SQLiteConnection("Data Source=" & Path.Combine(ppmDirectory, "Basestation.sqb"))
            cn.Open()
            Dim rows As New List(Of String)
            Using rdr = New SQLiteCommand("SELECT * FROM Aircraft ORDER BY AircraftID", cn).ExecuteReader()
                Assert.Equal(8, rdr.FieldCount)
                While rdr.Read()
                    ' Row 7's null UserTag becomes an empty string here, which gives the "||" in
                    ' the expected row.
                    rows.Add(String.Join("|", Enumerable.Range(0, 8).Select(Function(i) rdr(i).ToString())))
                End While
            End Using
            Assert.Equal({"1|4CA1D3|Ireland|EI-DCL|B738|True|RYR|RYR", "7|400A0B|United Kingdom|G-EUPT|A319|False||BAW"}, rows)
            ' ExecuteScalar returns COUNT(*) as a Long, so the expected value is 1L. Exactly one
            ' history row is required, even after a second create.
            Assert.Equal(1L, New SQLiteCommand("SELECT COUNT(*) FROM DBHistory", cn).ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub StartShowsCopyrightToThisYear()
        ' The end year comes from the current clock, so the expected text is built the same way.
        Assert.Equal(Chr(169) & " Alex Sample 2018-" & Date.Now.Year, form.Label2.Text)
    End Sub

    <Fact>
    Public Sub SelectSqbShowsChosenPath()
        Dim titles = ClickThrough(AddressOf form.Button1.PerformClick)
        Assert.Equal({"Open"}, titles)
        Assert.Equal(source, form.Label1.Text)
    End Sub

    <Fact>
    Public Sub CreateMakesFolderAndCopiesAircraft()
        form.Label1.Text = source
        Dim titles = ClickThrough(AddressOf form.Button2.PerformClick)
        Assert.Equal({"PPM Database", "PPMobile Database", "PlanePlotter Mobile Database"}, titles)
        AssertCopied()
    End Sub

    <Fact>
    Public Sub CreateWithoutSourceShowsErrorAndStaysUp()
        ' Label1 is left unset, so there is no source path. An error box should appear, and the
        ' final folder question should never be asked.
        Dim titles = ClickThrough(AddressOf form.Button2.PerformClick)
        Assert.Contains("PPMobile Create Error", titles)
        Assert.DoesNotContain("PlanePlotter Mobile Database", titles)
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub SecondCreateRenamesOldDatabase()
        form.Label1.Text = source
        ClickThrough(AddressOf form.Button2.PerformClick)
        Dim titles = ClickThrough(AddressOf form.Button2.PerformClick)
        Assert.Equal({"PPM Database", "PPMobile Database", "PlanePlotter Mobile Database"}, titles)
        ' The second create moves the first database to a basestation-*.sqb name, leaving exactly
        ' one such file beside the new copy.
        Assert.Single(Directory.GetFiles(ppmDirectory, "basestation-*.sqb"))
        AssertCopied()
    End Sub
End Class
