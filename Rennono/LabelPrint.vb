Imports System.IO.Ports
Imports YSHIPDB_Common
Module LabelPrint
    ''' <summary>
    ''' Counts lines written through gLPrn across every label since the module loaded; nothing here
    ''' resets or reads it.
    ''' </summary>
    Private snCount As Short
    ''' <summary>
    ''' Opens COM1 at 19200 baud with 8 data bits, no parity and one stop bit, prints the
    ''' recordset's current record, then closes and disposes the port in Finally even when printing
    ''' throws. Only printer code 01 sends anything; other codes just open and close the port and
    ''' still return True. Exceptions are not caught here, so they reach the caller after cleanup.
    ''' </summary>
    Public Function gSendPrintData(ByVal astrLabelPrinter As String, ByRef arsTracking As ADODB.Recordset, ByVal astrDefaultDeparture As String, ByVal astrLabelString1 As String, ByVal astrLabelString2 As String, ByVal astrLabelString3 As String, ByVal blnJPNUse As Boolean) As Boolean
        Dim SerialPort1 As New SerialPort("COM1", 19200, Parity.None, 8, StopBits.One)
        Try
            With SerialPort1
                If Not .IsOpen Then
                    .Open()
                End If
            End With
            Select Case astrLabelPrinter
                Case "01"
                    gPrintZPL200(SerialPort1, arsTracking, astrDefaultDeparture, astrLabelString1, astrLabelString2, astrLabelString3, blnJPNUse)
            End Select
        Finally
            With SerialPort1
                If .IsOpen Then
                    .Close()
                End If
            End With
            SerialPort1.Dispose()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Sends one ZPL command followed by CR LF; with no declared return type it returns Nothing.
    ''' </summary>
    Public Function gLPrn(ByRef objControl As SerialPort, ByRef strPrintData As String)
        objControl.Write(strPrintData + vbCrLf)
        snCount = snCount + 1
    End Function
    ''' <summary>
    ''' Builds one ZPL label, from ^XA to ^XZ, for the record the recordset is positioned on,
    ''' without moving it. Each ^FO position is relative to the ^LH home, so ^FO024,0001 lands at x
    ''' 94, y 51 dots.
    ''' </summary>
    Public Sub gPrintZPL200(ByRef objControl As SerialPort, ByRef rsLabel As ADODB.Recordset, ByVal strDefaultDeparture As String, ByVal strLabelString1 As String, ByVal strLabelString2 As String, ByVal strLabelString3 As String, ByVal blnJPNUse As Boolean)
        gLPrn(objControl, "^XA")
        gLPrn(objControl, "^LH070,0050")
        'Top
        gLPrn(objControl, "^FO024,0001^A0N,035,35^FDSHIP :^FS")

        ' COLLECT is printed only when PaymentTermCH is 7, 1 or C.
        If CStr(rsLabel.Fields("PaymentTermCH").Value) = "7" Or CStr(rsLabel.Fields("PaymentTermCH").Value) = "1" Or CStr(rsLabel.Fields("PaymentTermCH").Value) = "C" Then
            gLPrn(objControl, "^FO550,0010^A0N,045,45^FDCOLLECT :^FS")
        End If


        gLPrn(objControl, "^FO050,0040^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ShipperNameCH")) + "^FS")
        ' For JP destinations the shipper's address and phone fill rows from y 75 to 215;
        ' otherwise a 300 by 140 box at (60,100) holds the destination code, ending at y 240, just
        ' above the TO: line at 258.
        If Trim(rsLabel.Fields("DestinationCountryCH").Value) = "JP" Then
            gLPrn(objControl, "^FO050,0075^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ShipperAddress1CH")) + "^FS")
            gLPrn(objControl, "^FO050,0110^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ShipperAddress2CH")) + "^FS")
            gLPrn(objControl, "^FO050,0145^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ShipperAddress3CH")) + "^FS")
            gLPrn(objControl, "^FO050,0180^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ShipperAddress4CH")) + "^FS")
            gLPrn(objControl, "^FO050,0215^A0N,040,35^FDPHONE: " + DBCONN.gCheckNull(rsLabel.Fields("ShipperPhoneCH")) + "^FS")
        Else
            gLPrn(objControl, "^FO060,0100")
            gLPrn(objControl, "^GB300,140,5^FS")
            gLPrn(objControl, "^FO120,0120^A0N,120,120^FD" + DBCONN.gCheckNull(rsLabel.Fields("DestinationCountryCH")) + "^FS")
        End If
        gLPrn(objControl, "^FO024,0258^A0N,035,35^FDTO:^FS")
        ' The Japanese path switches the character set with ^CI15 and uses the ANMDJ.TTF font from
        ' the printer's E: drive at the same 35-dot row spacing; the consignee name is cut to 19
        ' characters.
        If blnJPNUse Then
            gLPrn(objControl, "^CI15")
            gLPrn(objControl, "^FO050,0288^A@N,035,35,E:ANMDJ.TTF^FD" + Left(DBCONN.gCheckNull(rsLabel.Fields("ConsigneeNameCH")), 19) + "^FS")
            gLPrn(objControl, "^FO050,0323^A@N,035,35,E:ANMDJ.TTF^FD" + DBCONN.gCheckNull(rsLabel.Fields("ConsigneeAddress1CH")) + "^FS")
            gLPrn(objControl, "^FO050,0358^A@N,035,35,E:ANMDJ.TTF^FD" + DBCONN.gCheckNull(rsLabel.Fields("ConsigneeAddress2CH")) + "^FS")
            gLPrn(objControl, "^FO050,0393^A@N,035,35,E:ANMDJ.TTF^FD" + DBCONN.gCheckNull(rsLabel.Fields("ConsigneeAddress3CH")) + "^FS")
            gLPrn(objControl, "^FO050,0428^A@N,035,35,E:ANMDJ.TTF^FD" + DBCONN.gCheckNull(rsLabel.Fields("ConsigneeAddress4CH")) + "^FS")
        Else
            gLPrn(objControl, "^FO050,0288^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ConsigneeNameCH")) + "^FS")
            gLPrn(objControl, "^FO050,0323^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ConsigneeAddress1CH")) + "^FS")
            gLPrn(objControl, "^FO050,0358^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ConsigneeAddress2CH")) + "^FS")
            gLPrn(objControl, "^FO050,0393^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ConsigneeAddress3CH")) + "^FS")
            gLPrn(objControl, "^FO050,0428^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ConsigneeAddress4CH")) + "^FS")
        End If
        gLPrn(objControl, "^FO050,0463^A0N,040,35^FDPHONE: " + DBCONN.gCheckNull(rsLabel.Fields("ConsigneePhoneCH")) + "^FS")
        gLPrn(objControl, "^FO050,0498^A0N,040,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ConsigneePostalCodeCH")) + "^FS")

        ' Horizontal rules span 770 dots; this one and the rule under the tracking number are 8
        ' dots thick, while the lower section rules are 3.
        gLPrn(objControl, "^FO010,0538^GB770,0000,0008^FS")
        ' The Code 39 barcode is 135 dots tall from y 562, so it ends at 697, clear of the
        ' tracking text at 715; its interpretation line is off, so the number is printed large
        ' below instead.
        gLPrn(objControl, "^FO050,0562^B3N,N,135,N,N^FD" + DBCONN.gCheckNull(rsLabel.Fields("TrackingNumberCH")) + "^FS") 'Barcode
        gLPrn(objControl, "^FO024,0725^A0N,035,35^FDTracking Number:^FS")
        gLPrn(objControl, "^FO280,0715^A0N,065,65^FD" + DBCONN.gCheckNull(rsLabel.Fields("TrackingNumberCH")) + "^FS")
        gLPrn(objControl, "^FO010,0760^GB770,0000,0008^FS")
        gLPrn(objControl, "^FO024,0810^A0N,035,35^FDDPT:^FS ")
        ' The departure text and the three label strings below come from the caller and are sent
        ' as is, not through DBCONN.gCheckNull like the recordset fields.
        gLPrn(objControl, "^FO130,0800^A0N,045,45^FD" + strDefaultDeparture + "^FS")

        gLPrn(objControl, "^FO300,0810^A0N,035,35^FDPCS:^FS")
        gLPrn(objControl, "^FO400,0800^A0N,045,45^FD" + DBCONN.gCheckNull(rsLabel.Fields("PieceCount")) + "^FS")
        gLPrn(objControl, "^FO550,0810^A0N,035,35^FDTYPE:^FS")
        gLPrn(objControl, "^FO670,0800^A0N,045,45^FD" + DBCONN.gCheckNull(rsLabel.Fields("HandlingTypeCH")) + "^FS")

        gLPrn(objControl, "^FO010,0876^GB770,0000,0003^FS")
        gLPrn(objControl, "^FO024,0905^A0N,035,35^FDREFERENCE NO. :^FS")
        gLPrn(objControl, "^FO282,0905^A0N,035,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("ReferenceNumberCH")) + "^FS")
        gLPrn(objControl, "^FO024,0948^A0N,035,35^FDPACKAGE ID    :^FS")
        gLPrn(objControl, "^FO282,0948^A0N,035,35^FD" + DBCONN.gCheckNull(rsLabel.Fields("PackageNumberCH")) + "^FS") 'Package Specific Label

        gLPrn(objControl, "^FO010,1000^GB770,0000,0003^FS")
        gLPrn(objControl, "^FO024,1020^A0N,035,35^FD" + strLabelString1 + "^FS")
        gLPrn(objControl, "^FO024,1055^A0N,035,35^FD" + strLabelString2 + "^FS")
        gLPrn(objControl, "^FO024,1090^A0N,035,35^FD" + strLabelString3 + "^FS")

        ' ^XZ closes the label format, and the printer prints the label only once this arrives.
        gLPrn(objControl, "^XZ")
    End Sub

End Module
