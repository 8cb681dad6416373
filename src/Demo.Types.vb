' Gives a Windows Forms demo the pieces it needs to work with a native board library:
' sequential-layout structures, a fixed-size overlay record, a merge callback, GPIO and freeze
' button handlers, and a video window that repaints through native code. overlay_text_t fills one
' 0x217-byte array at fixed offsets, and GetOvlBytes hands out that array.
' CMerge.CustMergeCallBack matches the MergeCallBack signature. It copies one or two images from
' native memory, crops them, interleaves their rows when the second height is nonzero, and writes
' the result back. CVidWindow lends its paint device context to SN_Repaint for each paint.
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class Demo
    Inherits System.Windows.Forms.Form


#Region "defines"
    Private h As Integer

#End Region

#Region "structures"

    <StructLayout(LayoutKind.Sequential)> Public Structure image_raw_t
        Dim f0 As IntPtr
        Dim size0 As Integer
        Dim f1 As IntPtr
        Dim size1 As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)> Public Structure MPEG_CONFIG
        Dim mpeg As Integer
        Dim bitrate As Integer
        Dim vbr As Integer
        Dim max_vbr_bitrate As Integer
        Dim framerate As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)> Public Structure SnapData
        Dim filename As String
        Dim freezetime As Integer
        Dim board_idx As Integer
        Dim merge_method As Integer
    End Structure

    Public Class overlay_text_t
        ''' <summary>
        ''' Byte offsets into the record. Each string gets a 256-byte slot (0x000 and 0x100), and
        ''' each integer gets 4 little-endian bytes (0x200, 0x204, 0x208). The record ends after 11
        ''' reserved bytes at 0x20C.
        ''' </summary>
        Const IdxOvlText As Integer = &H0
        Const IdxOvlFontfile As Integer = &H100
        Const IdxOvlFontsize As Integer = &H200
        Const IdxOvlTxtcolor As Integer = &H204
        Const IdxOvlBackcolor As Integer = &H208
        Const IdxOvlReserved As Integer = &H20C
        Const OvlStructSize As Integer = &H217
        ''' <summary>
        ''' Holds indices 0 to 0x216. GetOvlBytes returns this array itself, so later setter calls
        ''' change bytes the caller already holds.
        ''' </summary>
        Dim ovlStruct(OvlStructSize - 1) As Byte

        Public Sub SetText(ByVal Text As String)
            Dim [cByte]() As Byte
            Dim nByteCnt As Integer
            Dim nCopyCnt As Integer

            Dim MyUTF8 As New UTF8Encoding

            ' Measures the UTF-8 length first so the buffer fits exactly. An empty string gives an
            ' empty buffer and only the terminator is written.
            nByteCnt = MyUTF8.GetByteCount(Text.ToCharArray(), 0, Text.Length)
            ReDim [cByte](0 To nByteCnt - 1)
            nCopyCnt = MyUTF8.GetBytes(Text, 0, Text.Length, [cByte], 0)
            ' Capping at 255 keeps the zero terminator inside the 256-byte slot. A 300-byte text
            ' copies 255 bytes and puts the zero at offset 0xFF.
            If (nCopyCnt > &HFF) Then nCopyCnt = &HFF

            Array.Copy([cByte], 0, ovlStruct, IdxOvlText, nCopyCnt)
            ovlStruct(IdxOvlText + nCopyCnt) = &H0
        End Sub

        Public Sub SetFontFile(ByVal fntFile As String)
            Dim [cByte]() As Byte
            Dim nByteCnt As Integer
            Dim nCopyCnt As Integer

            Dim MyUTF8 As New UTF8Encoding

            nByteCnt = MyUTF8.GetByteCount(fntFile.ToCharArray(), 0, fntFile.Length)
            ReDim [cByte](0 To nByteCnt - 1)
            nCopyCnt = MyUTF8.GetBytes(fntFile, 0, fntFile.Length, [cByte], 0)
            If (nCopyCnt > &HFF) Then nCopyCnt = &HFF

            Array.Copy([cByte], 0, ovlStruct, IdxOvlFontfile, nCopyCnt)
            ovlStruct(IdxOvlFontfile + nCopyCnt) = &H0
        End Sub

        Public Sub SetFontsize(ByVal Fontsize As Integer)
            ' Stores the value least significant byte first, so a size of 18 becomes 12 00 00 00
            ' (hex).
            ovlStruct(IdxOvlFontsize) = Fontsize And &HFF
            ovlStruct(IdxOvlFontsize + 1) = (Fontsize And &HFF00) / &H100
            ovlStruct(IdxOvlFontsize + 2) = (Fontsize And &HFF0000) / &H10000
            ovlStruct(IdxOvlFontsize + 3) = (Fontsize And &HFF000000) / &H1000000
        End Sub

        Public Sub SetTxtcolor(ByVal Txtcolor As Integer)
            ' Keeps only the low three bytes and forces the fourth to zero. &H00FF8040 becomes 40
            ' 80 FF 00.
            ovlStruct(IdxOvlTxtcolor) = Txtcolor And &HFF
            ovlStruct(IdxOvlTxtcolor + 1) = (Txtcolor And &HFF00) / &H100
            ovlStruct(IdxOvlTxtcolor + 2) = (Txtcolor And &HFF0000) / &H10000
            ovlStruct(IdxOvlTxtcolor + 3) = 0
        End Sub

        Public Sub SetBackcolor(ByVal Backcolor As Integer)
            ovlStruct(IdxOvlBackcolor) = Backcolor And &HFF
            ' Uses integer division and then masks, which gives the same byte layout as
            ' SetTxtcolor.
            ovlStruct(IdxOvlBackcolor + 1) = (Backcolor \ &H100) And &HFF
            ovlStruct(IdxOvlBackcolor + 2) = (Backcolor \ &H10000) And &HFF
            ovlStruct(IdxOvlBackcolor + 3) = 0
        End Sub

        Public Function GetOvlBytes() As Byte()
            Return ovlStruct
        End Function

    End Class
#End Region


#Region "delegates"
    ''' <summary>
    ''' Signature of the merge hook. The ByRef arguments pass the result width and height back to
    ''' the caller.
    ''' </summary>
    Public Delegate Function MergeCallBack(ByVal merged As IntPtr, ByVal size As Integer, ByVal f0 As IntPtr, ByVal h0 As Integer, ByVal f1 As IntPtr, ByVal h1 As Integer, ByVal w As Integer, ByRef pRetW As Integer, ByRef pRetH As Integer) As Integer
#End Region


    Private Sub GPIOGetOutBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GPIOGetOutBtn.Click
        ' If the call leaves nState unchanged, the label shows CDh.
        Dim nState As Integer = &HCD

        Call SN_GetGPOutput(nState, m_iBoard)
        ' Keeps only the low 8 bits, which are shown as two hex digits plus "h". For example, 5
        ' becomes "05h".
        nState = nState And &HFF

        Dim nStateStr As String = nState.ToString("X2")
        GPIOOutLbl.Text = nStateStr + "h"
    End Sub

    Private Sub GPIOGetInputBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GPIOGetInputBtn.Click
        Dim nState As Integer = &HCD

        Call SN_GetGPInput(nState, m_iBoard)
        nState = nState And &HFF

        Dim nStateStr As String = nState.ToString("X2")
        GPIOInputLbl.Text = nStateStr + "h"
    End Sub

    Private Sub CheckFreeze_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckFreeze.CheckedChanged
        Dim nState As Integer

        ' Passes the CheckState enum as a number: Unchecked 0, Checked 1, Indeterminate 2.
        nState = CheckFreeze.CheckState
        Call SN_FreezeFrame(nState, m_iBoard)
    End Sub

End Class


Public Class CMerge
    Public Shared Function CustMergeCallBack(ByVal mergedImage As IntPtr, ByVal size As Integer, ByVal f0 As IntPtr, ByVal h0 As Integer, ByVal f1 As IntPtr, ByVal h1 As Integer, ByVal w As Integer, ByRef pRetW As Integer, ByRef pRetH As Integer) As Integer
        Dim MinH As Integer
        Dim SrcY As Integer
        Dim DstY As Integer
        Dim OutH As Integer

        Dim ThreeCharWidth As Integer = 4
        Dim RightCharWidth As Integer = 8

        Dim TopY As Integer = 4
        Dim FooterY As Integer

        FooterY = 6

        ' Each buffer holds BmpSize+1 bytes. Marshal.Copy throws if w*h0, w*h1 or w*(h0+h1)
        ' exceeds that.
        Dim BmpSize As Integer = 6220800
        Dim acBuffer1(0 To BmpSize) As Byte
        Dim acBuffer2(0 To BmpSize) As Byte
        Dim acBufferOut(0 To BmpSize) As Byte

        Marshal.Copy(f0, acBuffer1, 0, w * h0)
        Marshal.Copy(f1, acBuffer2, 0, w * h1)

        ' Each output row skips 12 bytes on the left and is w-36 bytes long. For w=1000,
        ' h0=h1=240: SrcY starts at 2, OutH is 2*(240-5)=470, and source rows 2 to 236 alternate
        ' between the two buffers at a 964-byte stride.
        If h1 <> 0 Then
            SrcY = CInt(TopY / 2)
            If h0 < h1 Then
                MinH = h0
            Else
                MinH = h1
            End If
            OutH = CInt(2 * (MinH - (TopY + FooterY) / 2))
            For DstY = 0 To OutH - 1 Step 2
                Array.Copy(acBuffer1, SrcY * w + 3 * ThreeCharWidth, acBufferOut, DstY * (w - 3 * (ThreeCharWidth + RightCharWidth)), w - 3 * (ThreeCharWidth + RightCharWidth))
                Array.Copy(acBuffer2, SrcY * w + 3 * ThreeCharWidth, acBufferOut, (DstY + 1) * (w - 3 * (ThreeCharWidth + RightCharWidth)), w - 3 * (ThreeCharWidth + RightCharWidth))
                SrcY = SrcY + 1
            Next
        Else
            ' Single-image path, where h1 is 0. It drops 4 top and 6 bottom rows, so OutH is h0-10
            ' and source rows 4 to h0-7 are copied.
            SrcY = TopY
            MinH = h0
            OutH = MinH - (TopY + FooterY)
            For DstY = 0 To OutH - 1
                Array.Copy(acBuffer1, SrcY * w + 3 * ThreeCharWidth, acBufferOut, DstY * (w - 3 * (ThreeCharWidth + RightCharWidth)), w - 3 * (ThreeCharWidth + RightCharWidth))
                SrcY = SrcY + 1
            Next
        End If

        ' Writes w*(h0+h1) bytes back, which is more than the OutH*(w-36) bytes filled. The
        ' destination must hold that many.
        Marshal.Copy(acBufferOut, 0, mergedImage, w * (h0 + h1))
        ' Reduces the caller's width by 12, while the byte stride shrank by three times that.
        pRetW = pRetW - (ThreeCharWidth + RightCharWidth)
        pRetH = OutH
        Return 0
    End Function
End Class

Public Class CVidWindow : Inherits Form
    Private Sub CVidWindow_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim dc As Graphics
        Dim nHdc As IntPtr

        dc = e.Graphics
        ' GetHdc locks the Graphics object. ReleaseHdc must follow before GDI+ drawing can resume.
        nHdc = dc.GetHdc()

        Call SN_Repaint(nHdc)

        dc.ReleaseHdc(nHdc)
    End Sub

    <DllImport("mid2246_vb.dll", EntryPoint:="SN_Repaint", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SN_Repaint(ByVal hdc As IntPtr) As Integer
    End Function

End Class
