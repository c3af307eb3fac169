' Finds AP48-01 and AP48-02 boards through the AW_DB_A40_PCI native library and lets the user read
' or write one byte or word at a typed address on the chosen board. Device discovery fills the
' form-level device list and the board combo box, and only after at least one matching board is
' listed does it enable the I/O controls. Each I/O button runs the same three steps: GetInputParam
' parses the text boxes into the shared fields, the native call uses or fills those fields, and
' SetResultParam shows the return code and any data read. The public fields carry values between
' these calls instead of arguments.
Imports System
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Public Class Form1

    ' *** AW-ID ***
    Private Const AW_TYPE_AP4801 As UInt16 = &H20
    Private Const AW_TYPE_AP4802 As UInt16 = &H21

    ''' <summary>
    ''' Bit 0 selects write or read and bit 1 selects word or byte, so the four combined flags are 0
    ''' to 3. For example, FLG_WRITE_WORD = 1 Or 2 = 3. GetInputParam and SetResultParam test the
    ''' flags only through the two masks.
    ''' </summary>
    Private Const FLG_READ As UInt32 = &H0                  ' Read 
    Private Const FLG_WRITE As UInt32 = &H1                 ' Write 
    Private Const FLG_READ_WRITE_MASK As UInt32 = &H1       ' Read/Write Mask
    Private Const FLG_BYTE As UInt32 = &H0                  ' Byte I/O 
    Private Const FLG_WORD As UInt32 = &H2                  ' Word I/O 
    Private Const FLG_BYTE_WORD_MASK As UInt32 = &H2        ' Byte/Word Mask 

    Private Const FLG_READ_BYTE As UInt32 = (FLG_READ Or FLG_BYTE)      ' Read Byte  
    Private Const FLG_WRITE_BYTE As UInt32 = (FLG_WRITE Or FLG_BYTE)    ' Write Byte 
    Private Const FLG_READ_WORD As UInt32 = (FLG_READ Or FLG_WORD)      ' Read Word  
    Private Const FLG_WRITE_WORD As UInt32 = (FLG_WRITE Or FLG_WORD)    ' Write Word 

    ''' <summary>
    ''' One board as reported by AW_Get1DeviceInfo: the board number passed to the I/O calls, its
    ''' type ID, and its memory size, which is shown as the top of the address range.
    ''' </summary>
    Public Structure AW_DEVICE_INFO
        Public BoardNo As UInt16
        Public BoardType As UInt16
        Public MemSize As UInt32
    End Structure

    Public Structure AW_DEVICE_LIST
        Public BoardCount As UInt32
        Public DeviceInfo() As AW_DEVICE_INFO
    End Structure

    ''' <summary>
    ''' DeviceInfo is indexed by the combo box's SelectedIndex, so combo entry k always describes
    ''' DeviceInfo(k).
    ''' </summary>
    Public gDeviceList As AW_DEVICE_LIST
    Public gBoardNo As Integer
    Public gAddress As UInt32
    Public gBData As Byte
    Public gWData As UInt16
    Public gRet As Integer

    <DllImport("AW_DB_A40_PCI.dll", EntryPoint:="AW_GetDeviceInfo", CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function AW_GetDeviceInfo(ByRef AwDeviceList As AW_DEVICE_LIST) As Int32
    End Function
    <DllImport("AW_DB_A40_PCI.dll", EntryPoint:="AW_GetBoardCount", CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function AW_GetBoardCount(ByRef BoardCount As UInt32) As Int32
    End Function
    <DllImport("AW_DB_A40_PCI.dll", EntryPoint:="AW_Get1DeviceInfo", CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function AW_Get1DeviceInfo(ByVal BoardNo As UInt16, ByRef BoardType As UInt16, ByRef MemSize As UInt32) As Int32
    End Function
    ''' <summary>
    ''' The I/O entry points return a signed status that the form only displays. The read calls fill
    ''' their ByRef argument, which is gBData or gWData here.
    ''' </summary>
    <DllImport("AW_DB_A40_PCI.dll", EntryPoint:="AW_ReadByte", CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function AW_ReadByte(ByVal BoardNo As Int32, ByVal Address As UInt32, ByRef ByteData As Byte) As Int32
    End Function
    <DllImport("AW_DB_A40_PCI.dll", EntryPoint:="AW_ReadWord", CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function AW_ReadWord(ByVal BoardNo As Int32, ByVal Address As UInt32, ByRef WordData As UInt16) As Int32
    End Function
    <DllImport("AW_DB_A40_PCI.dll", EntryPoint:="AW_WriteByte", CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function AW_WriteByte(ByVal BoardNo As Int32, ByVal Address As UInt32, ByVal ByteData As Byte) As Int32
    End Function
    <DllImport("AW_DB_A40_PCI.dll", EntryPoint:="AW_WriteWord", CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function AW_WriteWord(ByVal BoardNo As Int32, ByVal Address As UInt32, ByVal WordData As UInt16) As Int32
    End Function

    Private Sub btnGetDeviceInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetDeviceInfo.Click
        Dim BoardType As UInt16
        Dim MemSize As UInt32

        ' A negative status or a count of zero ends the handler with nothing changed, so the
        ' discovery button stays enabled for another try.
        If AW_GetBoardCount(gDeviceList.BoardCount) < 0 Then
        ElseIf gDeviceList.BoardCount = 0 Then
        Else
            Dim i, j As UInt16


            ' Each matching board fills the next slot j of this array. This requires that no more
            ' matching boards turn up among numbers 0 to 15 than the count reported.
            ReDim gDeviceList.DeviceInfo(gDeviceList.BoardCount - 1)
            j = 0
            For i = 0 To 15
                ' A failing probe of any board number exits at once. The array is then left partly
                ' filled, BoardCount keeps the driver's count, and the controls stay as they were.
                If AW_Get1DeviceInfo(i, BoardType, MemSize) < 0 Then
                    Exit Sub
                End If
                If BoardType = AW_TYPE_AP4801 Or BoardType = AW_TYPE_AP4802 Then
                    gDeviceList.DeviceInfo(j).BoardNo = i
                    gDeviceList.DeviceInfo(j).BoardType = BoardType
                    gDeviceList.DeviceInfo(j).MemSize = MemSize
                    j = j + 1
                End If
            Next i
            ' Only the j AP48 boards found are listed; with none, everything stays disabled.
            gDeviceList.BoardCount = j
            If j = 0 Then Exit Sub

            cbxBoardNo.Items.Clear()

            For i = 0 To CType(gDeviceList.BoardCount - 1, UInt16)
                ' Entries show the board number in lowercase hexadecimal, so board 10 appears as
                ' "a".
                cbxBoardNo.Items.Add(Convert.ToString(gDeviceList.DeviceInfo(i).BoardNo, 16))
            Next i

            btnGetDeviceInfo.Enabled = False
            btnReadByte.Enabled = True
            btnWriteByte.Enabled = True
            btnReadWord.Enabled = True
            btnWriteWord.Enabled = True
            tbxAddress.Enabled = True
            tbxData.Enabled = True
            tbxRtnv.Enabled = True

            cbxBoardNo.SelectedIndex = 0
            cbxBoardNo.Enabled = True
            ' Called directly so the name and range labels show the first board without waiting
            ' for a user selection. The handler never reads sender or e.
            cbxBoardNo_SelectionChangeCommitted(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' GetInputParam must run first because it sets gBoardNo and gAddress. For reads it leaves
    ''' gBData alone, and the native call then fills it.
    ''' </summary>
    Private Sub btnReadByte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadByte.Click
        GetInputParam(FLG_READ_BYTE)
        gRet = AW_ReadByte(gBoardNo, gAddress, gBData)
        SetResultParam(FLG_READ_BYTE)
    End Sub

    Private Sub btnWriteByte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteByte.Click
        GetInputParam(FLG_WRITE_BYTE)
        gRet = AW_WriteByte(gBoardNo, gAddress, gBData)
        SetResultParam(FLG_WRITE_BYTE)
    End Sub

    Private Sub btnReadWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadWord.Click
        GetInputParam(FLG_READ_WORD)
        gRet = AW_ReadWord(gBoardNo, gAddress, gWData)
        SetResultParam(FLG_READ_WORD)
    End Sub

    Private Sub btnWriteWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteWord.Click
        GetInputParam(FLG_WRITE_WORD)
        gRet = AW_WriteWord(gBoardNo, gAddress, gWData)
        SetResultParam(FLG_WRITE_WORD)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Application.Exit()
    End Sub

    Private Sub cbxBoardNo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cbxBoardNo.SelectionChangeCommitted
        Dim i As Integer = cbxBoardNo.SelectedIndex
        Dim str As String

        If i >= 0 Then
            ' Type IDs &H20 and &H21 map to names, and any other value shows "unknown". Discovery
            ' only ever stores these two IDs.
            Select Case gDeviceList.DeviceInfo(i).BoardType
                Case AW_TYPE_AP4801
                    str = "AP48-01"
                Case AW_TYPE_AP4802
                    str = "AP48-02"
                Case Else
                    str = "unknown"
            End Select
            lblBoardName.Text = str
        End If
        ' The range runs from 0 to MemSize in uppercase hex padded to four digits. For example, a
        ' MemSize of 4095 gives "0x0000-0x0FFF".
        lblAdrRange.Text = "0x0000-0x" & gDeviceList.DeviceInfo(i).MemSize.ToString("X").PadLeft(4, "0")
    End Sub

    Private Sub GetInputParam(ByVal Flg As UInt32)
        Dim BoardListIndex As Integer = cbxBoardNo.SelectedIndex

        ' The native calls get the stored BoardNo, not the combo index. If only board 3 was found,
        ' index 0 sends 3.
        gBoardNo = gDeviceList.DeviceInfo(BoardListIndex).BoardNo

        ' Empty or non-hex text, including a "0x" prefix, sends address 0, as does a value of more
        ' than 8 hex digits after any leading zeros.
        If Regex.IsMatch(tbxAddress.Text, "^0*[0-9A-Fa-f]{1,8}$") Then
            gAddress = Convert.ToUInt32(tbxAddress.Text, 16)
        Else
            gAddress = 0
        End If
        ' The parsed value is written back so the box shows what is actually sent. For example,
        ' "1a" becomes "001A".
        tbxAddress.Text = gAddress.ToString("X").PadLeft(4, "0")

        ' Only write operations read tbxData. For reads, SetResultParam overwrites the box
        ' afterwards.
        If (Flg And FLG_READ_WRITE_MASK) = FLG_WRITE Then
            If (Flg And FLG_BYTE_WORD_MASK) = FLG_BYTE Then
                If Regex.IsMatch(tbxData.Text, "^0*[0-9A-Fa-f]{1,2}$") Then
                    ' A value above FF does not match the pattern and sends 0 as well.
                    gBData = Convert.ToByte(tbxData.Text, 16)
                Else
                    gBData = 0
                End If
                tbxData.Text = gBData.ToString("X").PadLeft(2, "0")
            Else
                ' Word data follows the same rule with up to four digits. "12345" fails the
                ' pattern, so 0 is sent and shown as "0000".
                If Regex.IsMatch(tbxData.Text, "^0*[0-9A-Fa-f]{1,4}$") Then
                    gWData = Convert.ToUInt16(tbxData.Text, 16)
                Else
                    gWData = 0
                End If
                tbxData.Text = gWData.ToString("X").PadLeft(4, "0")
            End If
        End If
    End Sub

    Private Sub SetResultParam(ByVal Flg As UInt32)
        ' The return code is shown for every operation. For reads, tbxData is refreshed from
        ' gBData or gWData whatever gRet holds.
        tbxRtnv.Text = gRet.ToString()

        If (Flg And FLG_READ_WRITE_MASK) = FLG_READ Then
            If (Flg And FLG_BYTE_WORD_MASK) = FLG_BYTE Then
                tbxData.Text = gBData.ToString("X").PadLeft(2, "0")
            Else
                tbxData.Text = gWData.ToString("X").PadLeft(4, "0")
            End If
        End If
    End Sub

End Class
