' Converts a user's old Access data file into a new data file. It copies a template into the
' chosen target path, runs a fixed series of setup commands on that copy, and then moves the rows
' of one table after another from the old file into the matching tables of the copy. The user
' picks the two paths in the text boxes, and those text boxes are the only state the handlers
' share. btnOK_Click runs IsDataOk, asks for confirmation, and only then calls fgUpgradeDataFile.
' Every SQL text, column name and connection-string piece comes from GetString, so the table
' mapping lives in the resource table. Any failure after the copy deletes the new file, so a
' failed run leaves nothing at the target path.
Imports System.Data.OleDb
Imports AppUtilities
Imports Diagnostics
Imports FileAndText
Imports StringResources.StringTable
Imports Text

Namespace EasyWareHouseManagement
''' <summary>
''' Form that drives a one-shot conversion. The user picks an old file and a new path, presses OK,
''' and the form either produces a complete new file or removes it again.
''' </summary>
Public Class frmSMUserDataFile_repair
''' <summary>
''' Holds a single-quote character followed by a double-quote character.
''' </summary>
Private Const gcFilter As String = "'"""

    ''' <summary>
    ''' Builds the new data file in four guarded phases: copy the template, open both connections,
    ''' run the setup commands on the new file, then copy table rows. Each phase has its own Catch
    ''' that shows a message and returns False, so the caller only sees True when every table was
    ''' written. The target path is taken from txtNewDataFile rather than from a parameter. Phases
    ''' that fail after the template copy delete the new file again, so IsDataOk's "target must not
    ''' exist" check passes on a retry.
    ''' </summary>
    Private Function fgUpgradeDataFile(ByVal sOldDataFileName As String, ByVal sNewDataFileName As String) As Boolean
        Dim cnOldBase As OleDb.OleDbConnection
        Dim cnNewBase As OleDb.OleDbConnection
        Dim sNewDataFile As String

        Try
            Dim sTemplateFile As String
            ' The template is located relative to the application's startup folder, so it travels
            ' with the installed program and not with the user's data.
            sTemplateFile = Application.StartupPath & GetString(328766)

            ' The target path is read from the text box here and reused by every later cleanup
            ' call, so it must stay set for the whole run.
            sNewDataFile = Me.txtNewDataFile.Text
            My.Computer.FileSystem.CopyFile(sTemplateFile, sNewDataFile)
        Catch
            ' This Catch does not delete anything. If the copy failed because a file already sits
            ' at the target, that file belonged to the user and must survive.
            MessageBox.Show("ļʧ!", AppInfo.AppConfig.AppTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Try
            Dim sConnString As String
            ' Each connection string is the target or source path wrapped between a resource
            ' prefix and suffix. The new file is opened first because it was just created from the
            ' template and is the one that may need cleaning up.
            sConnString = GetString(328906) & sNewDataFile & GetString(329084)
            cnNewBase = New OleDb.OleDbConnection(sConnString)
            cnNewBase.Open()

            sConnString = GetString(329146) & sOldDataFileName & GetString(329324)
            ' Both connections are opened before anything is written, so a source file that cannot
            ' be opened stops the run while the new file still holds only the untouched template.
            cnOldBase = New OleDb.OleDbConnection(sConnString)
            cnOldBase.Open()
        Catch
            MessageBox.Show("ʧ!", AppInfo.AppConfig.AppTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' cnNewBase is still Nothing if its constructor threw, hence the check. cnOldBase
            ' needs no Close here, because it is opened last and a failure to open it leaves it
            ' closed.
            If cnNewBase IsNot Nothing Then cnNewBase.Close()
            ' The inner Try swallows a failed delete, for example a file still locked, so the
            ' method still reaches Return False.
            Try : My.Computer.FileSystem.DeleteFile(sNewDataFile) : Catch : End Try
            Return False
        End Try

        Try
            ' The waiting form stays up across all the setup commands and is only hidden in a
            ' Catch or after the last table has copied.
            WarehouseHelpers.ShowWaitingForm(GetString(329408))
            Dim sCmd1 As OleDbCommand
            ' Eighteen commands are executed in a fixed order against the new file only, before
            ' any data is copied, so the copy blocks see the file in the state these commands
            ' leave. Their affected-row counts are ignored; only an exception counts as failure.
            sCmd1 = New OleDbCommand(GetString(329468), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(329522), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(329578), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(329636), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(329712), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(329778), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(329844), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(329894), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(329952), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(329994), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(330038), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(330088), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(330142), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(330190), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(330252), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(330314), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(330368), cnNewBase)
            sCmd1.ExecuteNonQuery()
            sCmd1 = New OleDbCommand(GetString(330414), cnNewBase)
            sCmd1.ExecuteNonQuery()
        Catch
            ' The waiting form is hidden before the message box so the error is not shown behind a
            ' progress display that no longer updates.
            WarehouseHelpers.HideWaitingForm()
            MessageBox.Show("ʧ!", AppInfo.AppConfig.AppTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Both connections are known to be open here, because the previous phase returned on
            ' any failure to open either one.
            cnNewBase.Close()
            cnOldBase.Close()
            Try : My.Computer.FileSystem.DeleteFile(sNewDataFile) : Catch : End Try
            Return False
        End Try

        Try
            ' The last phase writes data. Setup is already done, so from here on any exception
            ' still ends in the shared Catch that closes both connections and deletes the new
            ' file.
            WarehouseHelpers.ShowWaitingForm(GetString(330490))
            Dim cb2 As OleDbCommandBuilder
            Dim da1 As OleDbDataAdapter
            Dim da2 As OleDbDataAdapter
            Dim dt2 As DataTable
            Dim dtTmp As DataTable
            Dim drTmp1 As DataRow
            Dim drTmp2 As DataRow

            Dim sSQL As String
            ' The SELECT fills dtTmp from the new file to give it the target table's columns. Any
            ' rows the template already has come along in the Unchanged state and are not written
            ' again.
            sSQL = GetString(330542)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            ' Creating the builder ties it to da2, and da2.Update then uses it to produce the
            ' INSERT command. Without a builder or an explicit InsertCommand, Update on Added rows
            ' throws InvalidOperationException. cb2 is never read, but it must exist for each new
            ' da2.
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)

            ' One constant row is added, built from three resource values, and the third column
            ' gets an empty string. This gives the new file one fixed entry before any user data
            ' arrives.
            drTmp2 = dtTmp.NewRow
            drTmp2.Item(GetString(330594)) = GetString(330628)
            drTmp2.Item(GetString(330648)) = GetString(330688)
            drTmp2.Item(GetString(330698)) = ""
            dtTmp.Rows.Add(drTmp2)

            ' Update sends one INSERT for the one Added row. The connection is already open, so
            ' the adapter leaves it open for the following blocks.
            da2.Update(dtTmp)

            ' Every copy block that follows has the same shape. Update the waiting text, read the
            ' whole source table into dt2 through a builder-less adapter on the old file, fill
            ' dtTmp from the new file for its schema, add one new row per source row, then Update.
            ' Only the rows added here are in the Added state, so only they turn into INSERTs.
            WarehouseHelpers.ShowWaitingForm(GetString(330748))
            sSQL = GetString(330794)
            ' The old-file adapter gets no command builder because the old data is only read,
            ' never written back.
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(330840)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            ' Seventeen columns are copied by name. Target and source names come from separate
            ' resource entries, so a column can carry a different name in each file. A source name
            ' missing from dt2, or a target name missing from dtTmp, throws ArgumentException,
            ' which ends in the final Catch. An empty old table skips the loop, and Update then
            ' writes nothing.
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                ' Values move as Object. DBNull in the old row stays DBNull in the new one, and
                ' the target DataColumn converts the value to its own type on assignment, throwing
                ' if it cannot.
                drTmp2.Item(GetString(330886)) = drTmp1.Item(GetString(330918))
                drTmp2.Item(GetString(330950)) = drTmp1.Item(GetString(330974))
                drTmp2.Item(GetString(330998)) = drTmp1.Item(GetString(331018))
                drTmp2.Item(GetString(331038)) = drTmp1.Item(GetString(331056))
                drTmp2.Item(GetString(331074)) = drTmp1.Item(GetString(331096))
                drTmp2.Item(GetString(331118)) = drTmp1.Item(GetString(331142))
                drTmp2.Item(GetString(331166)) = drTmp1.Item(GetString(331182))
                drTmp2.Item(GetString(331198)) = drTmp1.Item(GetString(331230))
                drTmp2.Item(GetString(331262)) = drTmp1.Item(GetString(331282))
                drTmp2.Item(GetString(331302)) = drTmp1.Item(GetString(331318))
                drTmp2.Item(GetString(331334)) = drTmp1.Item(GetString(331358))
                drTmp2.Item(GetString(331382)) = drTmp1.Item(GetString(331402))
                drTmp2.Item(GetString(331422)) = drTmp1.Item(GetString(331456))
                drTmp2.Item(GetString(331490)) = drTmp1.Item(GetString(331520))
                drTmp2.Item(GetString(331550)) = drTmp1.Item(GetString(331584))
                drTmp2.Item(GetString(331618)) = drTmp1.Item(GetString(331684))
                drTmp2.Item(GetString(331750)) = drTmp1.Item(GetString(331788))
                ' This column has no source counterpart. Every copied row gets False in it,
                ' whatever the old data held.
                drTmp2.Item(GetString(331826)) = False
                dtTmp.Rows.Add(drTmp2)
            Next
            ' Each Update is saved on its own. If a later block throws, the tables written before
            ' it keep their rows until the Catch below deletes the half-filled new file.
            da2.Update(dtTmp)

            ' Six columns per row. Example: an old table with 40 rows yields 40 Added rows in
            ' dtTmp, and the Update below sends 40 INSERT statements generated by cb2 from da2's
            ' SELECT.
            WarehouseHelpers.ShowWaitingForm(GetString(331852))
            sSQL = GetString(331906)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(331960)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            ' A fresh builder is created for the fresh da2. The builder from the previous block
            ' belongs to the previous adapter and would not generate commands for this table.
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(332014)) = drTmp1.Item(GetString(332034))
                drTmp2.Item(GetString(332054)) = drTmp1.Item(GetString(332078))
                drTmp2.Item(GetString(332102)) = drTmp1.Item(GetString(332134))
                drTmp2.Item(GetString(332166)) = drTmp1.Item(GetString(332192))
                drTmp2.Item(GetString(332218)) = drTmp1.Item(GetString(332236))
                drTmp2.Item(GetString(332254)) = drTmp1.Item(GetString(332278))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Four columns per row. Any target column none of these four assignments touches keeps
            ' the default of a DataColumn created by Fill, which is DBNull.
            WarehouseHelpers.ShowWaitingForm(GetString(332302))
            sSQL = GetString(332364)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(332426)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(332488)) = drTmp1.Item(GetString(332524))
                drTmp2.Item(GetString(332560)) = drTmp1.Item(GetString(332592))
                drTmp2.Item(GetString(332624)) = drTmp1.Item(GetString(332660))
                drTmp2.Item(GetString(332696)) = drTmp1.Item(GetString(332732))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' This is the widest mapping: 86 column pairs per row. All rows are built in memory
            ' before a single Update, so 500 source rows mean 43,000 assignments and 500 INSERTs,
            ' all held in dtTmp until the Update.
            WarehouseHelpers.ShowWaitingForm(GetString(332768))
            sSQL = GetString(332830)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(332892)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            ' A wrong name anywhere among the 86 pairs fails on the first row, before anything of
            ' this table reaches the new file.
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(332954)) = drTmp1.Item(GetString(332980))
                drTmp2.Item(GetString(333006)) = drTmp1.Item(GetString(333032))
                drTmp2.Item(GetString(333058)) = drTmp1.Item(GetString(333080))
                drTmp2.Item(GetString(333102)) = drTmp1.Item(GetString(333136))
                drTmp2.Item(GetString(333170)) = drTmp1.Item(GetString(333208))
                drTmp2.Item(GetString(333246)) = drTmp1.Item(GetString(333278))
                drTmp2.Item(GetString(333310)) = drTmp1.Item(GetString(333354))
                drTmp2.Item(GetString(333398)) = drTmp1.Item(GetString(333444))
                drTmp2.Item(GetString(333490)) = drTmp1.Item(GetString(333526))
                drTmp2.Item(GetString(333562)) = drTmp1.Item(GetString(333600))
                drTmp2.Item(GetString(333638)) = drTmp1.Item(GetString(333662))
                drTmp2.Item(GetString(333686)) = drTmp1.Item(GetString(333734))
                drTmp2.Item(GetString(333782)) = drTmp1.Item(GetString(333814))
                drTmp2.Item(GetString(333846)) = drTmp1.Item(GetString(333878))
                drTmp2.Item(GetString(333910)) = drTmp1.Item(GetString(333950))
                drTmp2.Item(GetString(333990)) = drTmp1.Item(GetString(334024))
                drTmp2.Item(GetString(334058)) = drTmp1.Item(GetString(334092))
                drTmp2.Item(GetString(334126)) = drTmp1.Item(GetString(334162))
                drTmp2.Item(GetString(334198)) = drTmp1.Item(GetString(334234))
                drTmp2.Item(GetString(334270)) = drTmp1.Item(GetString(334300))
                drTmp2.Item(GetString(334330)) = drTmp1.Item(GetString(334360))
                drTmp2.Item(GetString(334390)) = drTmp1.Item(GetString(334412))
                drTmp2.Item(GetString(334434)) = drTmp1.Item(GetString(334462))
                drTmp2.Item(GetString(334490)) = drTmp1.Item(GetString(334528))
                drTmp2.Item(GetString(334566)) = drTmp1.Item(GetString(334604))
                drTmp2.Item(GetString(334642)) = drTmp1.Item(GetString(334680))
                drTmp2.Item(GetString(334718)) = drTmp1.Item(GetString(334758))
                drTmp2.Item(GetString(334798)) = drTmp1.Item(GetString(334846))
                drTmp2.Item(GetString(334894)) = drTmp1.Item(GetString(334942))
                drTmp2.Item(GetString(334990)) = drTmp1.Item(GetString(335038))
                drTmp2.Item(GetString(335086)) = drTmp1.Item(GetString(335136))
                drTmp2.Item(GetString(335186)) = drTmp1.Item(GetString(335242))
                drTmp2.Item(GetString(335298)) = drTmp1.Item(GetString(335354))
                drTmp2.Item(GetString(335410)) = drTmp1.Item(GetString(335466))
                drTmp2.Item(GetString(335522)) = drTmp1.Item(GetString(335580))
                drTmp2.Item(GetString(335638)) = drTmp1.Item(GetString(335678))
                drTmp2.Item(GetString(335718)) = drTmp1.Item(GetString(335758))
                drTmp2.Item(GetString(335798)) = drTmp1.Item(GetString(335838))
                drTmp2.Item(GetString(335878)) = drTmp1.Item(GetString(335920))
                drTmp2.Item(GetString(335962)) = drTmp1.Item(GetString(335994))
                drTmp2.Item(GetString(336026)) = drTmp1.Item(GetString(336058))
                drTmp2.Item(GetString(336090)) = drTmp1.Item(GetString(336122))
                drTmp2.Item(GetString(336154)) = drTmp1.Item(GetString(336188))
                drTmp2.Item(GetString(336222)) = drTmp1.Item(GetString(336266))
                drTmp2.Item(GetString(336310)) = drTmp1.Item(GetString(336354))
                drTmp2.Item(GetString(336398)) = drTmp1.Item(GetString(336442))
                drTmp2.Item(GetString(336486)) = drTmp1.Item(GetString(336532))
                drTmp2.Item(GetString(336578)) = drTmp1.Item(GetString(336640))
                drTmp2.Item(GetString(336702)) = drTmp1.Item(GetString(336764))
                drTmp2.Item(GetString(336826)) = drTmp1.Item(GetString(336888))
                drTmp2.Item(GetString(336950)) = drTmp1.Item(GetString(337014))
                drTmp2.Item(GetString(337078)) = drTmp1.Item(GetString(337126))
                drTmp2.Item(GetString(337174)) = drTmp1.Item(GetString(337222))
                drTmp2.Item(GetString(337270)) = drTmp1.Item(GetString(337318))
                drTmp2.Item(GetString(337366)) = drTmp1.Item(GetString(337416))
                drTmp2.Item(GetString(337466)) = drTmp1.Item(GetString(337516))
                drTmp2.Item(GetString(337566)) = drTmp1.Item(GetString(337616))
                drTmp2.Item(GetString(337666)) = drTmp1.Item(GetString(337716))
                drTmp2.Item(GetString(337766)) = drTmp1.Item(GetString(337818))
                drTmp2.Item(GetString(337870)) = drTmp1.Item(GetString(337924))
                drTmp2.Item(GetString(337978)) = drTmp1.Item(GetString(338032))
                drTmp2.Item(GetString(338086)) = drTmp1.Item(GetString(338140))
                drTmp2.Item(GetString(338194)) = drTmp1.Item(GetString(338250))
                drTmp2.Item(GetString(338306)) = drTmp1.Item(GetString(338356))
                drTmp2.Item(GetString(338406)) = drTmp1.Item(GetString(338456))
                drTmp2.Item(GetString(338506)) = drTmp1.Item(GetString(338556))
                drTmp2.Item(GetString(338606)) = drTmp1.Item(GetString(338658))
                drTmp2.Item(GetString(338710)) = drTmp1.Item(GetString(338736))
                drTmp2.Item(GetString(338762)) = drTmp1.Item(GetString(338800))
                drTmp2.Item(GetString(338838)) = drTmp1.Item(GetString(338880))
                drTmp2.Item(GetString(338922)) = drTmp1.Item(GetString(338970))
                drTmp2.Item(GetString(339018)) = drTmp1.Item(GetString(339056))
                drTmp2.Item(GetString(339094)) = drTmp1.Item(GetString(339128))
                drTmp2.Item(GetString(339162)) = drTmp1.Item(GetString(339214))
                drTmp2.Item(GetString(339266)) = drTmp1.Item(GetString(339296))
                drTmp2.Item(GetString(339326)) = drTmp1.Item(GetString(339364))
                drTmp2.Item(GetString(339402)) = drTmp1.Item(GetString(339442))
                drTmp2.Item(GetString(339482)) = drTmp1.Item(GetString(339518))
                drTmp2.Item(GetString(339554)) = drTmp1.Item(GetString(339590))
                drTmp2.Item(GetString(339626)) = drTmp1.Item(GetString(339666))
                drTmp2.Item(GetString(339706)) = drTmp1.Item(GetString(339726))
                drTmp2.Item(GetString(339746)) = drTmp1.Item(GetString(339772))
                drTmp2.Item(GetString(339798)) = drTmp1.Item(GetString(339824))
                drTmp2.Item(GetString(339850)) = drTmp1.Item(GetString(339876))
                drTmp2.Item(GetString(339902)) = drTmp1.Item(GetString(339928))
                drTmp2.Item(GetString(339954)) = drTmp1.Item(GetString(339980))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Seven columns per row, read from the old table named by the SELECT at 340054 and
            ' written to the one at 340102.
            WarehouseHelpers.ShowWaitingForm(GetString(340006))
            sSQL = GetString(340054)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(340102)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            ' Each pass adds exactly one target row per source row, so the new table's row count
            ' afterwards is the old count plus whatever rows the template already held.
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(340150)) = drTmp1.Item(GetString(340190))
                drTmp2.Item(GetString(340230)) = drTmp1.Item(GetString(340278))
                drTmp2.Item(GetString(340326)) = drTmp1.Item(GetString(340350))
                drTmp2.Item(GetString(340374)) = drTmp1.Item(GetString(340396))
                drTmp2.Item(GetString(340418)) = drTmp1.Item(GetString(340442))
                drTmp2.Item(GetString(340466)) = drTmp1.Item(GetString(340496))
                drTmp2.Item(GetString(340526)) = drTmp1.Item(GetString(340566))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Six columns per row. The adapters and tables from the previous block are simply
            ' replaced, and nothing carries over between blocks except the two open connections.
            WarehouseHelpers.ShowWaitingForm(GetString(340606))
            sSQL = GetString(340660)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(340714)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(340768)) = drTmp1.Item(GetString(340806))
                drTmp2.Item(GetString(340844)) = drTmp1.Item(GetString(340870))
                drTmp2.Item(GetString(340896)) = drTmp1.Item(GetString(340940))
                drTmp2.Item(GetString(340984)) = drTmp1.Item(GetString(341004))
                drTmp2.Item(GetString(341024)) = drTmp1.Item(GetString(341046))
                drTmp2.Item(GetString(341068)) = drTmp1.Item(GetString(341108))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Only three columns are carried over for this table.
            WarehouseHelpers.ShowWaitingForm(GetString(341148))
            sSQL = GetString(341198)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(341248)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            ' With so few assignments, the target table's other columns, if any, stay DBNull in
            ' the new rows.
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(341298)) = drTmp1.Item(GetString(341332))
                drTmp2.Item(GetString(341366)) = drTmp1.Item(GetString(341388))
                drTmp2.Item(GetString(341410)) = drTmp1.Item(GetString(341450))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Six columns per row, following the same read-map-update pattern as the blocks above.
            WarehouseHelpers.ShowWaitingForm(GetString(341490))
            sSQL = GetString(341534)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(341578)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(341622)) = drTmp1.Item(GetString(341650))
                drTmp2.Item(GetString(341678)) = drTmp1.Item(GetString(341704))
                drTmp2.Item(GetString(341730)) = drTmp1.Item(GetString(341774))
                drTmp2.Item(GetString(341818)) = drTmp1.Item(GetString(341838))
                drTmp2.Item(GetString(341858)) = drTmp1.Item(GetString(341880))
                drTmp2.Item(GetString(341902)) = drTmp1.Item(GetString(341942))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' A single column is copied for this table.
            WarehouseHelpers.ShowWaitingForm(GetString(341982))
            sSQL = GetString(342024)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(342066)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            ' Example: an old table with 3 rows produces 3 new rows, each holding only this one
            ' value.
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(342108)) = drTmp1.Item(GetString(342134))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Three columns per row.
            WarehouseHelpers.ShowWaitingForm(GetString(342160))
            sSQL = GetString(342218)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(342276)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(342334)) = drTmp1.Item(GetString(342376))
                drTmp2.Item(GetString(342418)) = drTmp1.Item(GetString(342460))
                drTmp2.Item(GetString(342502)) = drTmp1.Item(GetString(342554))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Thirty-two columns per row. Each one is mapped separately, so adding a column to
            ' either file's table means adding a matching pair of resource names and one more
            ' assignment here.
            WarehouseHelpers.ShowWaitingForm(GetString(342606))
            sSQL = GetString(342656)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(342706)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            ' The loop only reads dt2, so dt2's rows are never modified and nothing is written
            ' back to the old file.
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(342756)) = drTmp1.Item(GetString(342786))
                drTmp2.Item(GetString(342816)) = drTmp1.Item(GetString(342858))
                drTmp2.Item(GetString(342900)) = drTmp1.Item(GetString(342934))
                drTmp2.Item(GetString(342968)) = drTmp1.Item(GetString(343004))
                drTmp2.Item(GetString(343040)) = drTmp1.Item(GetString(343070))
                drTmp2.Item(GetString(343100)) = drTmp1.Item(GetString(343118))
                drTmp2.Item(GetString(343136)) = drTmp1.Item(GetString(343156))
                drTmp2.Item(GetString(343176)) = drTmp1.Item(GetString(343216))
                drTmp2.Item(GetString(343256)) = drTmp1.Item(GetString(343276))
                drTmp2.Item(GetString(343296)) = drTmp1.Item(GetString(343324))
                drTmp2.Item(GetString(343352)) = drTmp1.Item(GetString(343376))
                drTmp2.Item(GetString(343400)) = drTmp1.Item(GetString(343452))
                drTmp2.Item(GetString(343504)) = drTmp1.Item(GetString(343540))
                drTmp2.Item(GetString(343576)) = drTmp1.Item(GetString(343602))
                drTmp2.Item(GetString(343628)) = drTmp1.Item(GetString(343656))
                drTmp2.Item(GetString(343684)) = drTmp1.Item(GetString(343724))
                drTmp2.Item(GetString(343764)) = drTmp1.Item(GetString(343804))
                drTmp2.Item(GetString(343844)) = drTmp1.Item(GetString(343880))
                drTmp2.Item(GetString(343916)) = drTmp1.Item(GetString(343958))
                drTmp2.Item(GetString(344000)) = drTmp1.Item(GetString(344042))
                drTmp2.Item(GetString(344084)) = drTmp1.Item(GetString(344122))
                drTmp2.Item(GetString(344160)) = drTmp1.Item(GetString(344204))
                drTmp2.Item(GetString(344248)) = drTmp1.Item(GetString(344292))
                drTmp2.Item(GetString(344336)) = drTmp1.Item(GetString(344358))
                drTmp2.Item(GetString(344380)) = drTmp1.Item(GetString(344396))
                drTmp2.Item(GetString(344412)) = drTmp1.Item(GetString(344440))
                drTmp2.Item(GetString(344468)) = drTmp1.Item(GetString(344508))
                drTmp2.Item(GetString(344548)) = drTmp1.Item(GetString(344594))
                drTmp2.Item(GetString(344640)) = drTmp1.Item(GetString(344658))
                drTmp2.Item(GetString(344676)) = drTmp1.Item(GetString(344694))
                drTmp2.Item(GetString(344712)) = drTmp1.Item(GetString(344730))
                drTmp2.Item(GetString(344748)) = drTmp1.Item(GetString(344762))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Fifteen columns per row.
            WarehouseHelpers.ShowWaitingForm(GetString(344776))
            sSQL = GetString(344842)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(344908)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            ' If a source value does not fit the target column's type, the assignment throws. The
            ' message in the final Catch then shows that exception's text.
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(344974)) = drTmp1.Item(GetString(344996))
                drTmp2.Item(GetString(345018)) = drTmp1.Item(GetString(345048))
                drTmp2.Item(GetString(345078)) = drTmp1.Item(GetString(345106))
                drTmp2.Item(GetString(345134)) = drTmp1.Item(GetString(345170))
                drTmp2.Item(GetString(345206)) = drTmp1.Item(GetString(345242))
                drTmp2.Item(GetString(345278)) = drTmp1.Item(GetString(345298))
                drTmp2.Item(GetString(345318)) = drTmp1.Item(GetString(345338))
                drTmp2.Item(GetString(345358)) = drTmp1.Item(GetString(345380))
                drTmp2.Item(GetString(345402)) = drTmp1.Item(GetString(345424))
                drTmp2.Item(GetString(345446)) = drTmp1.Item(GetString(345482))
                drTmp2.Item(GetString(345518)) = drTmp1.Item(GetString(345554))
                drTmp2.Item(GetString(345590)) = drTmp1.Item(GetString(345608))
                drTmp2.Item(GetString(345626)) = drTmp1.Item(GetString(345644))
                drTmp2.Item(GetString(345662)) = drTmp1.Item(GetString(345680))
                drTmp2.Item(GetString(345698)) = drTmp1.Item(GetString(345712))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Thirty-three columns per row.
            WarehouseHelpers.ShowWaitingForm(GetString(345726))
            sSQL = GetString(345792)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(345858)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            ' Rows are added in the order Fill returned them from the old file, and Update inserts
            ' them in that order.
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(345924)) = drTmp1.Item(GetString(345950))
                drTmp2.Item(GetString(345976)) = drTmp1.Item(GetString(346006))
                drTmp2.Item(GetString(346036)) = drTmp1.Item(GetString(346058))
                drTmp2.Item(GetString(346080)) = drTmp1.Item(GetString(346102))
                drTmp2.Item(GetString(346124)) = drTmp1.Item(GetString(346154))
                drTmp2.Item(GetString(346184)) = drTmp1.Item(GetString(346220))
                drTmp2.Item(GetString(346256)) = drTmp1.Item(GetString(346290))
                drTmp2.Item(GetString(346324)) = drTmp1.Item(GetString(346358))
                drTmp2.Item(GetString(346392)) = drTmp1.Item(GetString(346426))
                drTmp2.Item(GetString(346460)) = drTmp1.Item(GetString(346494))
                drTmp2.Item(GetString(346528)) = drTmp1.Item(GetString(346562))
                drTmp2.Item(GetString(346596)) = drTmp1.Item(GetString(346630))
                drTmp2.Item(GetString(346664)) = drTmp1.Item(GetString(346698))
                drTmp2.Item(GetString(346732)) = drTmp1.Item(GetString(346766))
                drTmp2.Item(GetString(346800)) = drTmp1.Item(GetString(346834))
                drTmp2.Item(GetString(346868)) = drTmp1.Item(GetString(346902))
                drTmp2.Item(GetString(346936)) = drTmp1.Item(GetString(346970))
                drTmp2.Item(GetString(347004)) = drTmp1.Item(GetString(347038))
                drTmp2.Item(GetString(347072)) = drTmp1.Item(GetString(347106))
                drTmp2.Item(GetString(347140)) = drTmp1.Item(GetString(347174))
                drTmp2.Item(GetString(347208)) = drTmp1.Item(GetString(347242))
                drTmp2.Item(GetString(347276)) = drTmp1.Item(GetString(347310))
                drTmp2.Item(GetString(347344)) = drTmp1.Item(GetString(347378))
                drTmp2.Item(GetString(347412)) = drTmp1.Item(GetString(347446))
                drTmp2.Item(GetString(347480)) = drTmp1.Item(GetString(347514))
                drTmp2.Item(GetString(347548)) = drTmp1.Item(GetString(347582))
                drTmp2.Item(GetString(347616)) = drTmp1.Item(GetString(347650))
                drTmp2.Item(GetString(347684)) = drTmp1.Item(GetString(347718))
                drTmp2.Item(GetString(347752)) = drTmp1.Item(GetString(347786))
                drTmp2.Item(GetString(347820)) = drTmp1.Item(GetString(347854))
                drTmp2.Item(GetString(347888)) = drTmp1.Item(GetString(347922))
                drTmp2.Item(GetString(347956)) = drTmp1.Item(GetString(347990))
                drTmp2.Item(GetString(348024)) = drTmp1.Item(GetString(348054))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Twenty-eight columns per row.
            WarehouseHelpers.ShowWaitingForm(GetString(348084))
            sSQL = GetString(348160)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(348236)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            ' Source and target names are separate resource entries here as well, so the two
            ' files' columns are matched by name, never by position.
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(348312)) = drTmp1.Item(GetString(348338))
                drTmp2.Item(GetString(348364)) = drTmp1.Item(GetString(348378))
                drTmp2.Item(GetString(348392)) = drTmp1.Item(GetString(348408))
                drTmp2.Item(GetString(348424)) = drTmp1.Item(GetString(348440))
                drTmp2.Item(GetString(348456)) = drTmp1.Item(GetString(348472))
                drTmp2.Item(GetString(348488)) = drTmp1.Item(GetString(348504))
                drTmp2.Item(GetString(348520)) = drTmp1.Item(GetString(348536))
                drTmp2.Item(GetString(348552)) = drTmp1.Item(GetString(348568))
                drTmp2.Item(GetString(348584)) = drTmp1.Item(GetString(348600))
                drTmp2.Item(GetString(348616)) = drTmp1.Item(GetString(348632))
                drTmp2.Item(GetString(348648)) = drTmp1.Item(GetString(348664))
                drTmp2.Item(GetString(348680)) = drTmp1.Item(GetString(348696))
                drTmp2.Item(GetString(348712)) = drTmp1.Item(GetString(348728))
                drTmp2.Item(GetString(348744)) = drTmp1.Item(GetString(348760))
                drTmp2.Item(GetString(348776)) = drTmp1.Item(GetString(348792))
                drTmp2.Item(GetString(348808)) = drTmp1.Item(GetString(348824))
                drTmp2.Item(GetString(348840)) = drTmp1.Item(GetString(348856))
                drTmp2.Item(GetString(348872)) = drTmp1.Item(GetString(348888))
                drTmp2.Item(GetString(348904)) = drTmp1.Item(GetString(348920))
                drTmp2.Item(GetString(348936)) = drTmp1.Item(GetString(348952))
                drTmp2.Item(GetString(348968)) = drTmp1.Item(GetString(348984))
                drTmp2.Item(GetString(349000)) = drTmp1.Item(GetString(349016))
                drTmp2.Item(GetString(349032)) = drTmp1.Item(GetString(349048))
                drTmp2.Item(GetString(349064)) = drTmp1.Item(GetString(349080))
                drTmp2.Item(GetString(349096)) = drTmp1.Item(GetString(349112))
                drTmp2.Item(GetString(349128)) = drTmp1.Item(GetString(349144))
                drTmp2.Item(GetString(349160)) = drTmp1.Item(GetString(349176))
                drTmp2.Item(GetString(349192)) = drTmp1.Item(GetString(349208))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Eighteen columns per row.
            WarehouseHelpers.ShowWaitingForm(GetString(349224))
            sSQL = GetString(349282)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(349340)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(349398)) = drTmp1.Item(GetString(349436))
                drTmp2.Item(GetString(349474)) = drTmp1.Item(GetString(349506))
                drTmp2.Item(GetString(349538)) = drTmp1.Item(GetString(349570))
                drTmp2.Item(GetString(349602)) = drTmp1.Item(GetString(349628))
                drTmp2.Item(GetString(349654)) = drTmp1.Item(GetString(349686))
                drTmp2.Item(GetString(349718)) = drTmp1.Item(GetString(349752))
                drTmp2.Item(GetString(349786)) = drTmp1.Item(GetString(349814))
                drTmp2.Item(GetString(349842)) = drTmp1.Item(GetString(349880))
                drTmp2.Item(GetString(349918)) = drTmp1.Item(GetString(349950))
                drTmp2.Item(GetString(349982)) = drTmp1.Item(GetString(350018))
                drTmp2.Item(GetString(350054)) = drTmp1.Item(GetString(350076))
                drTmp2.Item(GetString(350098)) = drTmp1.Item(GetString(350132))
                drTmp2.Item(GetString(350166)) = drTmp1.Item(GetString(350202))
                drTmp2.Item(GetString(350238)) = drTmp1.Item(GetString(350278))
                drTmp2.Item(GetString(350318)) = drTmp1.Item(GetString(350336))
                drTmp2.Item(GetString(350354)) = drTmp1.Item(GetString(350372))
                drTmp2.Item(GetString(350390)) = drTmp1.Item(GetString(350408))
                drTmp2.Item(GetString(350426)) = drTmp1.Item(GetString(350440))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Twenty-one columns per row.
            WarehouseHelpers.ShowWaitingForm(GetString(350454))
            sSQL = GetString(350510)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(350566)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(350622)) = drTmp1.Item(GetString(350660))
                drTmp2.Item(GetString(350698)) = drTmp1.Item(GetString(350730))
                drTmp2.Item(GetString(350762)) = drTmp1.Item(GetString(350790))
                drTmp2.Item(GetString(350818)) = drTmp1.Item(GetString(350848))
                drTmp2.Item(GetString(350878)) = drTmp1.Item(GetString(350906))
                drTmp2.Item(GetString(350934)) = drTmp1.Item(GetString(350952))
                drTmp2.Item(GetString(350970)) = drTmp1.Item(GetString(350996))
                drTmp2.Item(GetString(351022)) = drTmp1.Item(GetString(351062))
                drTmp2.Item(GetString(351102)) = drTmp1.Item(GetString(351138))
                drTmp2.Item(GetString(351174)) = drTmp1.Item(GetString(351198))
                drTmp2.Item(GetString(351222)) = drTmp1.Item(GetString(351256))
                drTmp2.Item(GetString(351290)) = drTmp1.Item(GetString(351320))
                drTmp2.Item(GetString(351350)) = drTmp1.Item(GetString(351370))
                drTmp2.Item(GetString(351390)) = drTmp1.Item(GetString(351412))
                drTmp2.Item(GetString(351434)) = drTmp1.Item(GetString(351474))
                drTmp2.Item(GetString(351514)) = drTmp1.Item(GetString(351542))
                drTmp2.Item(GetString(351570)) = drTmp1.Item(GetString(351594))
                drTmp2.Item(GetString(351618)) = drTmp1.Item(GetString(351636))
                drTmp2.Item(GetString(351654)) = drTmp1.Item(GetString(351672))
                drTmp2.Item(GetString(351690)) = drTmp1.Item(GetString(351708))
                drTmp2.Item(GetString(351726)) = drTmp1.Item(GetString(351740))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' Six columns per row. This is the last table copied, and its Update is the final
            ' write before the success path.
            WarehouseHelpers.ShowWaitingForm(GetString(351754))
            sSQL = GetString(351808)
            da1 = New OleDbDataAdapter(sSQL, cnOldBase)
            dt2 = New DataTable
            da1.Fill(dt2)

            sSQL = GetString(351862)
            da2 = New OleDbDataAdapter(sSQL, cnNewBase)
            cb2 = New OleDbCommandBuilder(da2)
            dtTmp = New DataTable
            da2.Fill(dtTmp)
            For Each drTmp1 In dt2.Rows
                drTmp2 = dtTmp.NewRow
                drTmp2.Item(GetString(351916)) = drTmp1.Item(GetString(351944))
                drTmp2.Item(GetString(351972)) = drTmp1.Item(GetString(351990))
                drTmp2.Item(GetString(352008)) = drTmp1.Item(GetString(352044))
                drTmp2.Item(GetString(352080)) = drTmp1.Item(GetString(352104))
                drTmp2.Item(GetString(352128)) = drTmp1.Item(GetString(352150))
                drTmp2.Item(GetString(352172)) = drTmp1.Item(GetString(352194))
                dtTmp.Rows.Add(drTmp2)
            Next
            da2.Update(dtTmp)

            ' On success the connections are closed and the waiting form is hidden once every
            ' table has copied.
            cnNewBase.Close()
            cnOldBase.Close()
            WarehouseHelpers.HideWaitingForm()
            Return True
        Catch
            WarehouseHelpers.HideWaitingForm()
            ' Err.Description carries the text of the exception caught by this argument-less
            ' Catch, and it is shown on a second line under the fixed message.
            MessageBox.Show("ݳ!" & vbCrLf & Err.Description, AppInfo.AppConfig.AppTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Both connections were opened before this phase began, so both can be closed without
            ' a Nothing check.
            cnNewBase.Close()
            cnOldBase.Close()
            ' Removing the partly filled file lets the user rerun with the same target path,
            ' because IsDataOk refuses paths that exist.
            Try : My.Computer.FileSystem.DeleteFile(sNewDataFile) : Catch : End Try
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Both the button and its caption label close the form.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click, labelExit.Click
        Me.Close()
    End Sub

    Private Sub frmSMUserDataFile_repair_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The button images are loaded from a Pic folder under the startup path. A missing or
            ' unreadable image is ignored, so the buttons then simply show no picture.
            Me.btnOK.Image = Image.FromFile(Application.StartupPath & "\Pic\ok.bmp")
            Me.btnExit.Image = Image.FromFile(Application.StartupPath & "\Pic\cancel.bmp")
            Me.btnSelectOldFile.Image = Image.FromFile(Application.StartupPath & "\Pic\magnifier.bmp")
            Me.btnSelectNewFile.Image = Image.FromFile(Application.StartupPath & "\Pic\magnifier.bmp")
        Catch
        End Try
        ' The centering calls sit outside the Try, so they run even when an image failed to load.
        WarehouseHelpers.CenterControlsHorizontally(New Control() {Me.btnOK, Me.btnExit})
        WarehouseHelpers.CenterControlsHorizontally(New Control() {Me.labelOK, Me.labelExit})
    End Sub

    Private Sub btnSelectOldFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectOldFile.Click
        Dim dlg As OpenFileDialog = New OpenFileDialog()
        Try
            ' The picker starts in the folder GetDirectory(False) returns, and only .mdb files are
            ' listed by default.
            dlg.InitialDirectory = Environment2.PathHelper.GetDirectory(False)
            dlg.Filter = "Data Files (*.mdb)|*.mdb|All files (*.*)|*.*"
            Dim iResult As DialogResult = dlg.ShowDialog(Me)

            If iResult = DialogResult.OK Then
                Dim strFileName As String = dlg.FileName
                ' Only a confirmed choice replaces the text. Cancel leaves the previous path in
                ' the box.
                Me.txtOldDataFile.Text = strFileName
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the path for the new file without creating it. The file appears only when
    ''' fgUpgradeDataFile copies the template.
    ''' </summary>
    Private Sub btnSelectNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNewFile.Click
        Dim dlg As SaveFileDialog = New SaveFileDialog
        Try
            dlg.InitialDirectory = Environment2.PathHelper.GetDirectory(True)
            dlg.Filter = "Data Files (*.mdb)|*.mdb|All files (*.*)|*.*"
            ' The dialog does not ask about overwriting, because IsDataOk rejects any target that
            ' already exists before anything is written.
            dlg.OverwritePrompt = False
            dlg.Title = "Ŀļ"

            ' A default file name from the resource table is offered in the dialog.
            dlg.FileName = GetString(352608)
            Dim iResult As DialogResult = dlg.ShowDialog(Me)
            If iResult = DialogResult.OK Then
                Dim strFileName As String = dlg.FileName
                ' The last four characters are compared with the resource string. If they differ,
                ' the resource suffix is appended. For example, a name typed without that ending
                ' gets the suffix added, while a name already ending in it is kept as typed.
                If StringHelper.TakeRight(strFileName, 4) = GetString(352628) Then
                    Me.txtNewDataFile.Text = strFileName
                Else
                    Me.txtNewDataFile.Text = strFileName & GetString(352640)
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs the whole conversion. The order is fixed: validate, confirm, convert. Declining the
    ''' confirmation or failing validation returns before any file is touched. The label next to the
    ''' button triggers the same handler.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        If IsDataOk() = False Then
            Exit Sub
        End If

        If MsgBox("ʽļתΪ汾ļԻ루!", _
                  MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AppInfo.AppConfig.AppTitle) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Both paths are passed from the text boxes. fgUpgradeDataFile reads the target path from
        ' txtNewDataFile itself.
        If fgUpgradeDataFile(Me.txtOldDataFile.Text, Me.txtNewDataFile.Text) = True Then
            MsgBox("", MsgBoxStyle.Information, AppInfo.AppConfig.AppTitle)
            ' Both boxes are cleared after success, so pressing OK again cannot rerun against the
            ' file just created. IsDataOk would also reject it as existing.
            Me.txtNewDataFile.Text = ""
            Me.txtOldDataFile.Text = ""
        Else
            ' This message follows whatever error box fgUpgradeDataFile already showed, so a
            ' failed run produces two dialogs.
            MsgBox("ܽʧܡ¼ϵͳȵȣļΪֻ̨ܰ汾ļͰ汾ļ!", MsgBoxStyle.Information, AppInfo.AppConfig.AppTitle)
        End If
    End Sub

    ''' <summary>
    ''' Checks the inputs in a fixed order and stops at the first problem, moving focus to the
    ''' matching picker button. Returns True only when a resource file exists under the startup
    ''' folder, the old file exists and has the expected extension, and the target is set but does
    ''' not exist yet.
    ''' </summary>
    Private Function IsDataOk() As Boolean
        Try
            Dim sFile As String
            ' The file checked here is found relative to the startup folder, and the run is
            ' refused when it is absent.
            sFile = Application.StartupPath & GetString(352864)
            If FileHelper.FileExists(sFile) = False Then
                MsgBox("ݿļ!", MsgBoxStyle.Critical, AppInfo.AppConfig.AppTitle)
                Return False
            End If

            ' OrElse short-circuits, so an empty box is reported without a FileExists call on an
            ' empty path.
            If Me.txtOldDataFile.TextLength = 0 OrElse FileHelper.FileExists(Me.txtOldDataFile.Text) = False Then
                MsgBox("û뾭ʹ°汾ʽļԵļ!", MsgBoxStyle.Exclamation, AppInfo.AppConfig.AppTitle)
                Me.btnSelectOldFile.Focus()
                Return False
            End If

            ' The extension returned by GetFileExtension must equal the resource string exactly.
            ' Any other extension, or none, sends the user back to the source picker.
            If AppInfo.AppConfig.GetFileExtension(Me.txtOldDataFile.Text) <> (GetString(353122)) Then
                MsgBox("ָ'ļݲMS Access(*.mdb),Ի!", MsgBoxStyle.Information, AppInfo.AppConfig.AppTitle)
                Me.btnSelectOldFile.Focus()
                Return False
            End If
            If Me.txtNewDataFile.TextLength = 0 Then
                MsgBox("û!", MsgBoxStyle.Information, AppInfo.AppConfig.AppTitle)
                Me.btnSelectNewFile.Focus()
                Return False
            End If
            ' An existing target is refused here because CopyFile in fgUpgradeDataFile is called
            ' without overwrite and throws if the target is already there. A run that fails after
            ' the copy deletes the new file again, so the same path can be retried.
            If FileHelper.FileExists(Me.txtNewDataFile.Text) = True Then
                MsgBox("´ļѾ!Ի!", MsgBoxStyle.Exclamation, AppInfo.AppConfig.AppTitle)
                Me.btnSelectNewFile.Focus()
                Return False
            End If
            Return True
        Catch
            ' Any unexpected exception during validation is written to the activity log and counts
            ' as invalid input, so the conversion never starts after an error here.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ": ʽļݵϸı䶯ת", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes the key event to SendTabOnEnter. Without a Handles clause, it runs only for text
    ''' boxes that attach it with AddHandler.
    ''' </summary>
    Private Sub txtDataFile_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        WarehouseHelpers.SendTabOnEnter(e)
    End Sub

    Private Sub frmSMUserDataFile_repair_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        ' After a resize, the OK and Exit buttons are centred again horizontally across the form.
        WarehouseHelpers.CenterControlsHorizontally(New Control() {Me.btnOK, Me.btnExit})
    End Sub
End Class
End Namespace
