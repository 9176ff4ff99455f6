' Shows the tracking history and current stage of one shipment when the form loads. The load
' handler builds a query URL from the public fields and configuration values and opens a local
' database connection, which the shown code uses only for error logging. It then fetches the
' history as a two-dimensional string array, fills the list view, and sets the four-stage progress
' display and status text. isDelivered supplies the delivered test used when mapping entries to a
' stage. Callers must set TRACKING_NUMBER before the form is shown, because Load reads it only
' once.
Imports System.Configuration
Imports TRKAPI_Common
Imports YSHIPDB_Common

Public Class frmTrackingDetail

    ''' <summary>
    ''' Read only in Load, both for the label and for the trackingid query parameter, so it has to
    ''' be assigned before the form is first shown.
    ''' </summary>
    Public TRACKING_NUMBER As String = ""
    Public TRKAPI_USER As String = "YOUR_TRKAPI_USER"
    Public TRKAPI_PASS As String = "YOUR_TRKAPI_PASSWORD"
    ''' <summary>
    ''' Both settings are read from the application configuration when the form object is
    ''' constructed, so later config changes need a new form instance.
    ''' </summary>
    Public TRKAPI_LANG As String = ConfigurationManager.AppSettings.Item("TRKAPI_LANG")
    Public TRKAPI_URL As String = ConfigurationManager.AppSettings.Item("TRKAPI_URL")
    ''' <summary>
    ''' Passed to WriteErrorLog as the user identifier when the history comes back empty.
    ''' </summary>
    Private USERID As String = clsSystemYSHIP.WSIDCH
    Private comFun As clsCommonFuntions = New clsCommonFuntions


    ''' <summary>
    ''' Order matters: the database connects first, then the API is queried, then list rows are
    ''' built, and only then is the stage chosen, because that mapping depends on sHasDeliverEvent
    ''' set while building the rows.
    ''' </summary>
    Private Sub frmTrackingDetail_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMenu.Icon
        'Change date time format from ENV file
        Dim sDateFormat As String = clsSystemYSHIP.DateFormat

        Me.MaximizeBox = False
        Me.TrackingNumberLabel.Text = TRACKING_NUMBER

        'Declare new YSHIPDB object
        Dim DBConn As YSHIPDB
        Dim bRet As Boolean = False

        ' display=xml asks the service for an XML reply, which the TRKAPI object parses into the
        ' history array.
        Dim sGaldenexURL As String = TRKAPI_URL & "?userid=" & TRKAPI_USER & "&passwd=" & TRKAPI_PASS & "&trackingid=" & TRACKING_NUMBER & "&lang=" & TRKAPI_LANG & "&display=xml"

        'Create new Tracking API object
        Dim trackAPI As TRKAPI = New TRKAPI(sGaldenexURL)

        'Create new DB Connection
        DBConn = New YSHIPDB(True)

        ' The wait cursor is set before Try so that Finally always restores it, including on the
        ' early Exit Sub paths.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            'Connect to DB
            bRet = DBConn.ConnectLocalDB

            'Check DB Connection
            If bRet = False Then
                ' Returning here skips the API call entirely, but Finally still runs Disconnect
                ' and resets the cursor.
                MessageBox.Show("DB connection had failed.")
                Exit Sub
            End If

            'Get API Response
            trackAPI.getAPIResponse()

            'Get Tracking History
            Dim saryRet As String(,) = trackAPI.getTrackingHistory()

            ' On an empty result every stage is drawn in its not-reached state, so no stale
            ' highlighting remains.
            If saryRet Is Nothing Then
                MessageBox.Show("Tracking Data Acquisition Failed")
                WriteErrorLog("frmTrackingDetail", "frmTrackingDetail_Load", 1, "Tracking History Data Error", "TRKAPI_COMMON.dll", USERID, "", DBConn)

                Me.WhiteArrowShippedImage.Visible = True
                Me.ShippedLabel.BackColor = Color.White
                Me.ShippedLabel.ForeColor = Color.OliveDrab
                Me.WhiteArrowArrivedImage.Visible = True
                Me.ArrivedLabel.BackColor = Color.White
                Me.ArrivedLabel.ForeColor = Color.OliveDrab
                Me.WhiteArrowTransitImage.Visible = True
                Me.TransitLabel.BackColor = Color.White
                Me.TransitLabel.ForeColor = Color.OliveDrab
                Me.WhiteArrowDeliveredImage.Visible = True
                Me.DeliveredLabel.BackColor = Color.White
                Me.DeliveredLabel.ForeColor = Color.OliveDrab
                Me.DeliverDoneImage.Visible = False
                Me.StatusLabel.Text = "Tracking Data Acquisition Failed"

                Exit Sub
            End If

            ' The array is indexed as (field, entry), so GetLength(1) is the entry count; in the
            ' shown fields 0 is service code, 1 is status name, 2 is status code, 3 is date, 4 is
            ' time and 6 is the first list column.
            Dim rowIndex As Integer = saryRet.GetLength(1)

            ' These three values come from entry rowIndex - 2. For example, with 5 entries that is
            ' index 3, and only its status code decides the ERR branch below.
            Dim sSvcCD As String = saryRet(0, rowIndex - 2)
            Dim sStatusCD As String = saryRet(2, rowIndex - 2)
            Dim sStatusName As String = saryRet(1, rowIndex - 2)

            Dim sGaldenexStatus As String = ""
            Dim sDeliverPackageDate As String = ""
            Dim sDeliverPackageTime As String = ""
            Dim sDebugDate As String = ""
            Dim sEventDateTime As String = ""
            Dim sHasDeliverEvent As Boolean = False
            Dim sServiceCd As String = ""


            ' If that status code contains ERR, no rows are listed and the status label shows the
            ' entry's status name instead of a stage.
            If sStatusCD.Contains("ERR") = False Then

                'Populate the Tracking data to the ListView
                For o As Integer = rowIndex - 2 To 0 Step -1

                    sDeliverPackageDate = saryRet(3, o)
                    sDeliverPackageTime = saryRet(4, o)
                    sServiceCd = saryRet(0, o)
                    ' Any entry whose service code is neither 006001 nor 001001 marks the shipment
                    ' as having a delivery event, and such entries with status 05 are left out of
                    ' the list.
                    If Not (sServiceCd = "006001" Or sServiceCd = "001001") Then
                        sHasDeliverEvent = True
                        If saryRet(2, o) = "05" Then
                            Continue For
                        End If
                    End If
                    'If DeliverPackageDate length is = 4, this means the API did not return the year in the YYYY format. And the
                    'Year will be the System Year
                    If sDeliverPackageDate.Length = 8 Then
                        ' An 8-character date is rebuilt from its own pieces unchanged; dates of
                        ' any other length except 4 also pass to convertDateString as received.
                        sDeliverPackageDate = sDeliverPackageDate.Substring(0, 4) + sDeliverPackageDate.Substring(4, 2) + sDeliverPackageDate.Substring(6, 2)
                    Else
                        If sDeliverPackageDate.Length = 4 Then
                            ' For example, 0315 becomes the current four-digit year followed by
                            ' 0315, giving yyyyMMdd.
                            sDeliverPackageDate = DateTime.Now.ToString("yyyy") + sDeliverPackageDate.Substring(0, 2) + sDeliverPackageDate.Substring(2, 2)
                        End If
                    End If

                    '** make date format change from env. file setting.
                    sDeliverPackageDate = comFun.convertDateString(sDeliverPackageDate, "yyyyMMdd", sDateFormat)

                    ' Turns HHmm into HH:mm, so 0930 becomes 09:30; a time shorter than 4
                    ' characters throws, and the Catch block then shows System Error.
                    sDeliverPackageTime = sDeliverPackageTime.Substring(0, 2) + ":" + sDeliverPackageTime.Substring(2, 2)

                    sDebugDate = sDeliverPackageDate + " " + sDeliverPackageTime

                    Dim EventListViewItem As ListViewItem = New ListViewItem

                    'Assign the SubItem(s)
                    EventListViewItem.SubItems(0) = EventListViewItem.SubItems.Add(saryRet(6, o))
                    ' Each row shows field 6, the formatted date and time, and the status name, in
                    ' that order.
                    EventListViewItem.SubItems(1) = EventListViewItem.SubItems.Add(sDebugDate)
                    EventListViewItem.SubItems(2) = EventListViewItem.SubItems.Add(saryRet(1, o))

                    Me.TrackingListView.Items.Add(EventListViewItem)

                Next

                'Change the Status
                For i As Integer = 0 To rowIndex - 2
                    ' The loop runs forward and overwrites the stage on every match, so the last
                    ' matching entry wins; if entry 1 matches Shipped and entry 3 matches
                    ' Delivered, the result is Delivered.
                    sSvcCD = saryRet(0, i)
                    sStatusCD = saryRet(2, i)
                    sStatusName = saryRet(1, i)

                    If sSvcCD = "006001" And (sStatusCD = "A1" Or sStatusCD = "A2") Then
                        sGaldenexStatus = "Shipped"
                    ElseIf sSvcCD = "006001" And (sStatusCD = "A3" Or sStatusCD = "A4") Then
                        sGaldenexStatus = "Arrived at Destination Port"
                    ElseIf (sHasDeliverEvent = False And sStatusCD = "A5") Or (sHasDeliverEvent = True And sStatusCD = "0072") Then
                        sGaldenexStatus = "In Transit"
                    ElseIf isDelivered(sSvcCD, sStatusCD) Then
                        sGaldenexStatus = "Delivered"
                    End If
                Next

                ' Hiding a white arrow marks that stage as reached, and each later stage resets
                ' its label to OliveDrab on white; if no entry matched, nothing here changes and
                ' the status label is left empty.
                If sGaldenexStatus = "Shipped" Then
                    Me.WhiteArrowShippedImage.Visible = False
                    Me.WhiteArrowArrivedImage.Visible = True
                    Me.ArrivedLabel.ForeColor = Color.OliveDrab
                    Me.ArrivedLabel.BackColor = Color.White

                    Me.WhiteArrowTransitImage.Visible = True
                    Me.TransitLabel.ForeColor = Color.OliveDrab
                    Me.TransitLabel.BackColor = Color.White
                    Me.WhiteArrowDeliveredImage.Visible = True
                    Me.DeliveredLabel.ForeColor = Color.OliveDrab
                    Me.DeliveredLabel.BackColor = Color.White
                    Me.DeliverDoneImage.Visible = False
                ElseIf sGaldenexStatus = "Arrived at Destination Port" Then
                    Me.WhiteArrowShippedImage.Visible = False
                    Me.WhiteArrowArrivedImage.Visible = False

                    Me.WhiteArrowTransitImage.Visible = True
                    Me.TransitLabel.ForeColor = Color.OliveDrab
                    Me.TransitLabel.BackColor = Color.White
                    Me.WhiteArrowDeliveredImage.Visible = True
                    Me.DeliveredLabel.ForeColor = Color.OliveDrab
                    Me.DeliveredLabel.BackColor = Color.White
                    Me.DeliverDoneImage.Visible = False
                ElseIf sGaldenexStatus = "In Transit" Then
                    Me.WhiteArrowShippedImage.Visible = False
                    Me.WhiteArrowArrivedImage.Visible = False
                    Me.WhiteArrowTransitImage.Visible = False
                    Me.WhiteArrowDeliveredImage.Visible = True
                    Me.DeliveredLabel.ForeColor = Color.OliveDrab
                    Me.DeliveredLabel.BackColor = Color.White
                    Me.DeliverDoneImage.Visible = False
                ElseIf sGaldenexStatus = "Delivered" Then
                    Me.WhiteArrowShippedImage.Visible = False
                    Me.WhiteArrowArrivedImage.Visible = False
                    Me.WhiteArrowTransitImage.Visible = False
                    Me.WhiteArrowDeliveredImage.Visible = False
                    ' Delivered hides all four arrows and shows the done image, leaving label
                    ' colours as they were.
                    Me.DeliverDoneImage.Visible = True
                End If
            Else
                ' The error branch draws every stage as not reached.
                Me.WhiteArrowShippedImage.Visible = True
                Me.ShippedLabel.BackColor = Color.White
                Me.ShippedLabel.ForeColor = Color.OliveDrab
                Me.WhiteArrowArrivedImage.Visible = True
                Me.ArrivedLabel.BackColor = Color.White
                Me.ArrivedLabel.ForeColor = Color.OliveDrab
                Me.WhiteArrowTransitImage.Visible = True
                Me.TransitLabel.BackColor = Color.White
                Me.TransitLabel.ForeColor = Color.OliveDrab
                Me.WhiteArrowDeliveredImage.Visible = True
                Me.DeliveredLabel.BackColor = Color.White
                Me.DeliveredLabel.ForeColor = Color.OliveDrab
                Me.DeliverDoneImage.Visible = False
                ' The status name shown comes from entry rowIndex - 2, the same entry whose code
                ' contained ERR.
                sGaldenexStatus = sStatusName
            End If

            Me.StatusLabel.Text = sGaldenexStatus




        Catch ex As Exception
            ' Any exception in the Try block, including parse failures in the row loop, lands
            ' here, is logged with the open connection, and leaves the display in the
            ' all-unreached state.
            WriteErrorLog("frmTrackingDetail", "frmTrackingDetail_Load", 1, gCheckSQL(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", DBConn)
            Me.WhiteArrowShippedImage.Visible = True
            Me.ShippedLabel.BackColor = Color.White
            Me.ShippedLabel.ForeColor = Color.OliveDrab
            Me.WhiteArrowArrivedImage.Visible = True
            Me.ArrivedLabel.BackColor = Color.White
            Me.ArrivedLabel.ForeColor = Color.OliveDrab
            Me.WhiteArrowTransitImage.Visible = True
            Me.TransitLabel.BackColor = Color.White
            Me.TransitLabel.ForeColor = Color.OliveDrab
            Me.WhiteArrowDeliveredImage.Visible = True
            Me.DeliveredLabel.BackColor = Color.White
            Me.DeliveredLabel.ForeColor = Color.OliveDrab
            Me.DeliverDoneImage.Visible = False
            Me.StatusLabel.Text = "System Error"
        Finally

            'Disconnect the database
            If Not (DBConn Is Nothing) Then
                ' DBConn is assigned before Try, so this check only guards against a failure in
                ' that constructor path.
                DBConn.Disconnect()
            End If

            'Dispose the database connection
            DBConn = Nothing

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        ' Closes this form and brings the menu form back into view.
        Me.Close()
        frmMenu.Show()
    End Sub

    ''' <summary>
    ''' Returns True only for the listed service and status code pairs; any other pair, including
    ''' unknown service codes, returns False.
    ''' </summary>
    Private Function isDelivered(sServiceCD As String, sStatusCD As String) As Boolean

        isDelivered = False

        If sServiceCD = "001001" And (sStatusCD = "95" Or sStatusCD = "27" Or sStatusCD = "12" Or sStatusCD = "21" Or sStatusCD = "39" Or sStatusCD = "67" Or sStatusCD = "90" Or sStatusCD = "83") Then
            'Delivered and yet to be delivered status for all delivery services.
            isDelivered = True
        ElseIf (sServiceCD = "004001" Or sServiceCD = "004002" Or sServiceCD = "004003" Or sServiceCD = "004003") And (sStatusCD = "39" Or sStatusCD = "90" Or sStatusCD = "30") Then
            'Delivered and yet to be delivered status for Roll Cake Delivery services.
            isDelivered = True
        ElseIf sServiceCD = "005001" And (sStatusCD = "161" Or sStatusCD = "301" Or sStatusCD = "303") Then
            'Delivered and yet to be delivered status for Gift Delivery services.
            isDelivered = True
        ElseIf sServiceCD = "006001" And sStatusCD = "A6" Then
            'Delivered at pickup station
            isDelivered = True
        End If
    End Function


End Class
