' Drives one shared serial port that carries MIDI bytes. The DataReceived handler turns each burst
' of received bytes into two-digit hex text and stores it in a 21-slot ring buffer. Vamp3 and
' Impulse work on the hex text in car_str, putting back the last Control Change or Program Change
' status byte, and hand messages one at a time to a reader through bufferMIDIin, with
' bufferReadable as the flag the reader clears. FrameTrasmit parses hex text back into bytes and
' writes them to the port.
Imports System.IO.Ports
Imports System.Threading.Thread


Module RS232_driver

	Public port_rs232 As New SerialPort
    Public car_str As String = ""
    Public bufferReadable As Boolean = False
    Public bufferMIDIin As String = ""
    Public BufferRS232(20) As String
    Public index_1, index_2 As Int16

    ''' <summary>
    ''' These are the first hex digit of a MIDI status byte: B marks Control Change and C marks
    ''' Program Change, whatever channel the second digit holds.
    ''' </summary>
    Private ControlChange As String = "B"
    Private ProgramChange As String = "C"
    ''' <summary>
    ''' Remembers the type and the full status byte of the last complete message, so that data
    ''' arriving without its status byte can have it prefixed again.
    ''' </summary>
    Private StatusOld As String = ""
    Private StatusOldByte As String = ""
    Private skip As Boolean = False

    Public Function init_portRS232(ByVal portName As String, _
                                   ByVal baudrate As String, _
                                   Optional ByVal DataBits As Int32 = 8, _
                                   Optional ByVal Parity As System.IO.Ports.Parity = System.IO.Ports.Parity.None, _
                                   Optional ByVal StopBit As StopBits = StopBits.One, _
                                   Optional ByVal FlushControl As String = "None", _
                                   Optional ByVal ReadTimeout As Int32 = 500) As Boolean

        Try
            With port_rs232
                ' If the port is already open, its old settings stay in place and True is still
                ' returned, so new settings take effect only after close_portRS232.
                If Not .IsOpen Then
                    .PortName = portName
                    ' A baud rate that is not a number throws here, and the Catch returns False.
                    .BaudRate = Int32.Parse(baudrate)
                    .DataBits = DataBits
                    .Parity = Parity
                    .StopBits = StopBit
                    .ReadTimeout = ReadTimeout
                    .Open()
                    ' Only the strings None and Xon/Xoff keep DTR and RTS low; any other value
                    ' raises both lines.
                    If FlushControl = "None" Or FlushControl = "Xon/Xoff" Then
                        .DtrEnable = False
                        .RtsEnable = False
                    Else
                        .DtrEnable = True
                        .RtsEnable = True
                    End If
                    ' A reopened port keeps the handler of its earlier opening, so it is added once.
                    RemoveHandler port_rs232.DataReceived, AddressOf SerialPort_DataReceived
                    AddHandler port_rs232.DataReceived, AddressOf SerialPort_DataReceived
                    .DiscardInBuffer()
                End If
            End With
            Return True
        Catch ex As Exception
			return false
        End Try

    End Function

    Public Sub close_portRS232()

        If port_rs232.IsOpen Then
            Try
                port_rs232.Close()
            Catch ex As Exception
                MsgBoxPMS("stop every measurement!", "Ok", Response)
            End Try

        End If

    End Sub

	
	Public Function isPortOpen() as Boolean
		
		Return port_rs232.IsOpen
	
	end function
	
    Public Sub SerialPort_DataReceived(ByVal sender As Object, _
                                           ByVal e As SerialDataReceivedEventArgs)
        Dim k As Int16
        ' SerialPort raises DataReceived on a worker thread, so the shared fields below are
        ' written outside the UI thread.
        Dim bytesToRead As Int16 = port_rs232.BytesToRead

        'lettura senza evento buffer
        Dim length As Int16 = 0
        For k = 0 To (bytesToRead - 1)
            Dim car As Byte
            car = port_rs232.ReadByte()
            ' Each byte becomes exactly two hex characters; for example, bytes B0, 07 and 64 give
            ' B00764.
            car_str &= (IIf(car < &H10, "0" & Hex(car), Hex(car)))
            length += 1
        Next

        If length = 0 Then Exit Sub


        ' The entry is stored, car_str is cleared, and then the index advances. From slot 20,
        ' index_1 becomes 21, which is above UBound, so it wraps to 0 and the oldest entry is
        ' overwritten next.
        BufferRS232(index_1) = car_str
        car_str = ""
        index_1 += 1
        If index_1 > UBound(BufferRS232) Then index_1 = 0

    End Sub
    Public Sub Vamp3(ByVal n_bytes As Int16)
        '' aggiunge il primo nibble

        If n_bytes = 3 Then
            ' Three bytes starting with B form a complete Control Change such as B00764. Its
            ' status B0 is remembered and the message is published unchanged.
            If car_str.Substring(0, 1) = ControlChange Then
                StatusOld = ControlChange
                StatusOldByte = car_str.Substring(0, 2)
                skip = False
            End If
        Else
            If n_bytes = 2 Then
                If car_str.Substring(0, 1) = ProgramChange Then
                    StatusOld = ProgramChange
                    StatusOldByte = car_str.Substring(0, 2)
                    skip = False
                Else
                    ' Two bytes following a Control Change are its data sent under running status,
                    ' so 0765 becomes B00765.
                    If StatusOld = ControlChange Then

                        car_str = StatusOldByte & car_str
                        skip = False

                    Else

                        skip = False

                    End If
                End If
            Else
                If n_bytes = 1 Then
                    ' One byte following a Program Change is its program number, so 05 becomes
                    ' C005.
                    If StatusOld = ProgramChange Then

                        car_str = StatusOldByte & car_str
                        skip = False

                    Else
                        If StatusOld = ControlChange Then
                            ' After a Control Change, a single byte completes a message only when
                            ' car_str already holds four hex characters. Otherwise skip keeps
                            ' car_str intact so that a later call can add to it.
                            If car_str.Length = 4 Then

                                car_str = StatusOldByte & car_str
                                skip = False

                            Else

                                skip = True

                            End If
                        End If
                    End If
                Else

                    ' Any other count, including zero or more than three, throws the text away.
                    skip = True
                    car_str = ""

                End If

            End If

        End If

        If Not skip Then
            bufferReadable = True
            bufferMIDIin = car_str
            car_str = ""
        End If

    End Sub
    Public Sub Impulse(ByVal n_bytes As Int16)
        Console.WriteLine("1) " & n_bytes.ToString() & "-" & car_str)
        ' Only text starting with B is handled here. Three bytes just record the status without
        ' publishing anything, and any other text stays in car_str.
        If car_str.Substring(0, 1) = ControlChange Then
            'gestione IMPULSE
            If n_bytes = 3 Then
                StatusOld = ControlChange
                StatusOldByte = car_str.Substring(0, 2)
                skip = False
            Else
                ' Six bytes are two Control Changes back to back. Each 6-character half is
                ' published in turn, and DoEvents keeps pumping window messages until the reader
                ' clears bufferReadable; the wait lasts as long as the flag stays set.
                If n_bytes = 6 Then
                    bufferReadable = True
                    bufferMIDIin = car_str.Substring(0, 6)
                    Do While bufferReadable

                        Application.DoEvents()

                    Loop

                    bufferReadable = True
                    bufferMIDIin = car_str.Substring(6, 6)
                    Do While bufferReadable

                        Application.DoEvents()

                    Loop

                    car_str = ""

                Else
                    ' Eight bytes are two full Control Changes followed by two running-status data
                    ' bytes, which are published as characters 12 to 15 without a status prefix.
                    If n_bytes = 8 Then
                        bufferReadable = True
                        bufferMIDIin = car_str.Substring(0, 6)
                        Do While bufferReadable

                            Application.DoEvents()

                        Loop

                        bufferReadable = True
                        bufferMIDIin = car_str.Substring(6, 6)
                        Do While bufferReadable

                            Application.DoEvents()

                        Loop

                        bufferReadable = True
                        bufferMIDIin = car_str.Substring(12, 4)
                        Do While bufferReadable

                            Application.DoEvents()

                        Loop

                        car_str = ""

                    Else
                        bufferReadable = True
                        bufferMIDIin = car_str
                        car_str = ""

                    End If

                End If

            End If

        End If

    End Sub
    Public Sub KeybRoland(ByVal n_bytes As Int16)

    End Sub
#Region "FrameTrasmit <-> Outbuffer"
    Public Function FrameTrasmit(ByVal str_out As String, ByRef codErr As Int16) As Boolean
        ' codErr reports the outcome: 1 for empty input, 3 for text that cannot be parsed, 2 when
        ' the port write fails, and 0 on success.
        codErr = 0
        If str_out = "" Then
            codErr = 1
            Exit Function
        End If

        Try
            Dim length_str As UInt16 = (str_out.Length - 1)

            Dim outbyte_buffer(1) As Byte

            Dim index_str As UInt16 = 0

            ' Walks the text two characters at a time. For B00764 (length 6), index_str takes 0, 2
            ' and 4 and yields bytes B0, 07 and 64. An odd length makes the last Substring throw,
            ' which gives codErr 3.
            For index_str = 0 To length_str Step 2
                ' Resizes the array to the current pair count, so the first pass shrinks the
                ' initial two-byte array to one element.
                ReDim Preserve outbyte_buffer((index_str / 2))
                ' Characters that are not hex make the conversion throw, and the outer Catch sets
                ' codErr 3.
                outbyte_buffer(index_str / 2) = Convert.ToInt16(str_out.Substring(index_str, 2), 16)
            Next


            Try
                port_rs232.Write(outbyte_buffer, 0, UBound(outbyte_buffer) + 1)
            Catch ex As Exception
                codErr = 2
            End Try


        Catch ex As Exception
            codErr = 3

        End Try

        Return IIf(codErr > 0, False, True)
    End Function
#End Region

#Region "MessageMaker"

#End Region
End Module
