Imports System.Data.SQLite
Imports System.IO
Imports Microsoft.VisualBasic.FileIO


Public Class Form1

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only an OK result updates Label1, so cancelling keeps the previously chosen source path.
        If BSSQBLocation.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Label1.Text = BSSQBLocation.FileName
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Output always goes under the application's startup folder, not beside the source
        ' database.
        Dim strPPMDirectory As String = Application.StartupPath & "\PPMobile Database"
        Dim strPPMcnString As String = "Data Source=" & strPPMDirectory & "\Basestation.sqb;Version=3;"
        Dim PPMconnection As New SQLiteConnection
        ' Produces a date, a space, then a time with colons. It is concatenated straight into the
        ' DBHistory insert as a text literal.
        Dim dtmTimeStamp As String = Date.Now.ToString("yyyy-MM-dd") & " " & Date.Now.ToString("HH:mm:ss")
        Dim strRenameTimeStamp As String

        If MsgBox("Create a SQB database for use with PlanePlotter Mobile", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "PPM Database") = MsgBoxResult.Yes Then
            ' Build save location Folder
            Try
                ' The folder is created only on Yes. On No, execution still continues to the
                ' database step.
                If Not Directory.Exists(strPPMDirectory) Then
                    If MsgBox("Create a new folder to contain your PPMobile database",
                              MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "PPMobile Database") = MsgBoxResult.Yes Then
                        Directory.CreateDirectory(strPPMDirectory)
                    End If
                Else
                    If File.Exists(strPPMDirectory & "\Basestation.sqb") Then
                        ' The time part has no colons because colons are not allowed in Windows
                        ' file names.
                        strRenameTimeStamp = Date.Now.ToString("yyyy-MM-dd") & " " & Date.Now.ToString("HHmmss")
                        ' MsgBoxStyle.Question adds no Yes/No buttons, so this box offers only OK
                        ' and acts as a notice rather than a choice.
                        If MsgBox("An existing PPMobile SQB has been found it will be renamed to" & vbCrLf & "basestation-" & strRenameTimeStamp & ".sqb", MsgBoxStyle.Question, "PPMobile Database") = MsgBoxResult.Ok Then
                            Try
                                ' RenameFile takes a bare name, so the old copy stays in the same
                                ' folder. The name is the one that File.Exists found above.
                                My.Computer.FileSystem.RenameFile(strPPMDirectory & "\Basestation.sqb", "basestation-" & strRenameTimeStamp & ".sqb")
                            Catch ex As Exception
                                MsgBox(ex.ToString, MsgBoxStyle.Critical, "Error")
                                ' A failed rename ends the handler, so the old database is not
                                ' opened and written into.
                                Exit Sub
                            End Try
                        End If

                    End If

                End If

                ' Only SQLiteException is caught here. Any other exception falls to the outer
                ' Catch, and Finally still closes the connection.
                Try
                    ' Create database
                    Using cmd As New SQLiteCommand()
                        PPMconnection.ConnectionString = strPPMcnString
                        PPMconnection.Open()

                        cmd.Connection = PPMconnection

                        ' All statements run in order from this single command. ATTACH opens the
                        ' source as bstemp. The INSERT copies eight named columns, including
                        ' AircraftID, into the new Aircraft table. DETACH then releases the source
                        ' file.
                        cmd.CommandText = "CREATE TABLE IF Not EXISTS Aircraft (
                  AircraftID integer PRIMARY KEY, 
                  ModeS varchar(6) NOT NULL UNIQUE, 
                  ModeSCountry varchar(24), 
                  Registration varchar(20), 
                  ICAOTypeCode varchar(10), 
                  Interested BOOLEAN NOT NULL DEFAULT 0, 
                  UserTag varchar(5), 
                  OperatorFlagCode varchar(20)
                  );
                  CREATE TABLE IF NOT EXISTS DBHistory(
                  DBHistoryID integer primary key,
                  TimeStamp datetime not null,
                  Description varchar(100) not null
                 );
                 INSERT INTO DBHistory (DBHistoryID, TimeStamp, Description ) VALUES ('1', '" & dtmTimeStamp & "', 'Created with SQBtoPPm By Alex Sample');
                 ATTACH DATABASE @bsPath as bstemp;
                 INSERT INTO Aircraft SELECT AircraftID, ModeS, ModeSCountry, Registration, ICAOTypeCode, Interested, UserTag, OperatorFlagCode FROM bstemp.Aircraft;
                 DETACH DATABASE bstemp;"
                        ' Binds the source path as a parameter for ATTACH, so it is never spliced
                        ' into the SQL text.
                        cmd.Parameters.AddWithValue("@bsPath", Label1.Text)

                        cmd.ExecuteNonQuery()
                    End Using
                Catch exQuery As SQLiteException
                    MsgBox(exQuery.ToString, MsgBoxStyle.Critical, "PPMobile Create Error")
                    Exit Sub
                Finally
                    ' Runs even after the Exit Sub in the Catch, so the output file is released
                    ' either way.
                    PPMconnection.Close()
                End Try

                If MsgBox("PlanePlotter Mobile Database created," & vbCrLf & "Do you want to open the folder containing your database.",
                              MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "PlanePlotter Mobile Database") = MsgBoxResult.Yes Then
                    ' Passing a folder path to Process.Start opens it in the Windows shell.
                    Process.Start(strPPMDirectory)
                End If

            Catch ex As Exception
                MsgBox(ex.ToString, MsgBoxStyle.Critical, "Error")
            End Try
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        ' Code used to identify used Images in aircraft DB to complile custom set
        Try
            Dim strcnString As String = "Data Source=" & Label1.Text & ";Version=3;"
            Using cn As New SQLiteConnection(strcnString)
                cn.Open()
                ' DISTINCT applies to the pair, so the same type code appears once for each
                ' different UserTag. Null and empty type codes are filtered out.
                Using cmd As New SQLiteCommand("Select Distinct ICAOTypeCode, UserTag from Aircraft where ICAOTypeCode Is Not null And Not ICAOTypeCode = ''")
                    cmd.Connection = cn
                    cmd.CommandType = CommandType.Text
                    ' Each row's values are read into loop-local variables only, so nothing is
                    ' kept after the loop.
                    Dim rdr As SQLiteDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        Dim type As String = CStr(rdr("ICAOTypeCode"))
                        Dim tag As String = CStr(rdr("UserTag"))
                    End While
                End Using
            End Using

        Catch exC As SQLiteException
            MsgBox(exC.Message)
        End Try
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim startYear As String = "2018"
        Dim currentYear As String = Date.Now.Year.ToString
        ' When the start year is the current year, one year is shown. Otherwise a "start-current"
        ' range is shown.
        If startYear = currentYear Then
            Label2.Text = Chr(169) & " Alex Sample " & startYear
        Else
            Label2.Text = Chr(169) & " Alex Sample " & startYear & "-" & currentYear
        End If
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' Opens the donation page in the default browser through the shell.
        Process.Start("https://www.paypal.com/cgi-bin/webscr?cmd=_donations&business=YOUR_PAYPAL_MERCHANT_ID&lc=GB&item_name=SQBtoPPm&item_number=SQBtoPPm&currency_code=GBP&bn=PP%2dDonationsBF%3abtn_donate_SM%2egif%3aNonHosted")
    End Sub

End Class
