' Declares the entry points of the native TUSADSMS.DLL and exposes them to VB code. Every call
' takes a device id and returns a Short status, except the close routine. Outputs come back
' through ByRef parameters. Sampling settings reach the library through a single wrapper. It
' copies a plain structure and two channel arrays into the packed byte layout that the private
' start routine passes to the library. The module keeps no state of its own, so any order between
' the calls is whatever the library requires.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Module USBADSMS
    Public Declare Function Tusbadsms_Device_Open Lib "TUSADSMS.DLL" (ByVal id As Short) As Short
    Public Declare Sub Tusbadsms_Device_Close Lib "TUSADSMS.DLL" (ByVal id As Short)

    Public Declare Function Tusbadsms_Pio_Write Lib "TUSADSMS.DLL" (ByVal id As Short, ByVal dat As Byte) As Short
    ''' <summary>
    ''' The byte read is written back into dat through the ByRef pointer; the Short return is only
    ''' the status.
    ''' </summary>
    Public Declare Function Tusbadsms_Pio_Read Lib "TUSADSMS.DLL" (ByVal id As Short, ByRef dat As Byte) As Short

    ''' <summary>
    ''' The ch and range bytes pass by value, and the sampled value is written back into dat.
    ''' </summary>
    Public Declare Function Tusbadsms_Single_Sample Lib "TUSADSMS.DLL" (ByVal id As Short, ByVal ch As Byte, ByVal range As Byte, ByRef dat As Short) As Short

    ''' <summary>
    ''' All three outputs are filled by the library through ByRef pointers.
    ''' </summary>
    Public Declare Function Tusbadsms_Status_Read Lib "TUSADSMS.DLL" (ByVal id As Short, ByRef status As Byte, ByRef ovf As Byte, ByRef leng As Integer) As Short
    ''' <summary>
    ''' leng is ByRef, so the library can both read and update the count held in the caller's
    ''' variable.
    ''' </summary>
    Public Declare Function Tusbadsms_Memory_Read Lib "TUSADSMS.DLL" (ByVal id As Short, ByRef Data As Short, ByRef leng As Integer) As Short
    Public Declare Function Tusbadsms_Sampling_Stop Lib "TUSADSMS.DLL" (ByVal id As Short) As Short
    Public Declare Function Tusbadsms_Memory_Clear Lib "TUSADSMS.DLL" (ByVal id As Short) As Short
    Public Declare Function Tusbadsms_Sampling_Trigger Lib "TUSADSMS.DLL" (ByVal id As Short) As Short

    ''' <summary>
    ''' Kept private so callers must go through the Ex wrapper; the structure is passed ByRef, so
    ''' the library receives a pointer to its 52-byte block.
    ''' </summary>
    Private Declare Function Tusbadsms_Sample_Start Lib "TUSADSMS.DLL" (ByVal id As Short, ByRef smplset As adsms_setting) As Short
    ''' <summary>
    ''' Both arrays must have at least 16 elements, indices 0 through 15. For example, an 8-element
    ''' ChPattern throws IndexOutOfRangeException at index 8 before the library is called. Elements
    ''' past index 15 are ignored.
    ''' </summary>
    Public Function Tusbadsms_Sample_Start_Ex(ByVal id As Short, ByVal smplset As adsms_setting_ex, ByVal ChPattern() As Byte, ByVal ChPatternRange() As Byte) As Short
        ' The local structure starts zeroed, so the unused bytes at offsets 38 and 39 reach the
        ' library as zero.
        Dim smplset_org As adsms_setting
        smplset_org.ChLen = smplset.ChLen
        smplset_org.ChPattern0 = ChPattern(0)
        smplset_org.ChPattern1 = ChPattern(1)
        smplset_org.ChPattern2 = ChPattern(2)
        smplset_org.ChPattern3 = ChPattern(3)
        smplset_org.ChPattern4 = ChPattern(4)
        smplset_org.ChPattern5 = ChPattern(5)
        smplset_org.ChPattern6 = ChPattern(6)
        smplset_org.ChPattern7 = ChPattern(7)
        smplset_org.ChPattern8 = ChPattern(8)
        smplset_org.ChPattern9 = ChPattern(9)
        smplset_org.ChPattern10 = ChPattern(10)
        smplset_org.ChPattern11 = ChPattern(11)
        smplset_org.ChPattern12 = ChPattern(12)
        smplset_org.ChPattern13 = ChPattern(13)
        smplset_org.ChPattern14 = ChPattern(14)
        smplset_org.ChPattern15 = ChPattern(15)
        smplset_org.ChPatternRange0 = ChPatternRange(0)
        smplset_org.ChPatternRange1 = ChPatternRange(1)
        smplset_org.ChPatternRange2 = ChPatternRange(2)
        smplset_org.ChPatternRange3 = ChPatternRange(3)
        smplset_org.ChPatternRange4 = ChPatternRange(4)
        smplset_org.ChPatternRange5 = ChPatternRange(5)
        smplset_org.ChPatternRange6 = ChPatternRange(6)
        smplset_org.ChPatternRange7 = ChPatternRange(7)
        smplset_org.ChPatternRange8 = ChPatternRange(8)
        smplset_org.ChPatternRange9 = ChPatternRange(9)
        smplset_org.ChPatternRange10 = ChPatternRange(10)
        smplset_org.ChPatternRange11 = ChPatternRange(11)
        smplset_org.ChPatternRange12 = ChPatternRange(12)
        smplset_org.ChPatternRange13 = ChPatternRange(13)
        smplset_org.ChPatternRange14 = ChPatternRange(14)
        smplset_org.ChPatternRange15 = ChPatternRange(15)
        smplset_org.TriggerType = smplset.TriggerType
        smplset_org.TriggerLevel = smplset.TriggerLevel
        smplset_org.TriggerCh = smplset.TriggerCh
        smplset_org.ClockSel = smplset.ClockSel
        smplset_org.SamplingClock = smplset.SamplingClock
        smplset_org.PreTriggerLen = smplset.PreTriggerLen
        smplset_org.TotalLen = smplset.TotalLen

        ' The library's status is returned unchanged, with no checking here.
        Tusbadsms_Sample_Start_Ex = Tusbadsms_Sample_Start(id, smplset_org)
    End Function

    ''' <summary>
    ''' Explicit offsets fix each field's byte position, so the block matches what the library reads
    ''' regardless of the CLR's own layout choices.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit)> Structure adsms_setting
        <FieldOffset(0)> Public ChLen As Byte
        <FieldOffset(1)> Public ChPattern0 As Byte
        <FieldOffset(2)> Public ChPattern1 As Byte
        <FieldOffset(3)> Public ChPattern2 As Byte
        <FieldOffset(4)> Public ChPattern3 As Byte
        <FieldOffset(5)> Public ChPattern4 As Byte
        <FieldOffset(6)> Public ChPattern5 As Byte
        <FieldOffset(7)> Public ChPattern6 As Byte
        <FieldOffset(8)> Public ChPattern7 As Byte
        <FieldOffset(9)> Public ChPattern8 As Byte
        <FieldOffset(10)> Public ChPattern9 As Byte
        <FieldOffset(11)> Public ChPattern10 As Byte
        <FieldOffset(12)> Public ChPattern11 As Byte
        <FieldOffset(13)> Public ChPattern12 As Byte
        <FieldOffset(14)> Public ChPattern13 As Byte
        <FieldOffset(15)> Public ChPattern14 As Byte
        <FieldOffset(16)> Public ChPattern15 As Byte
        <FieldOffset(17)> Public ChPatternRange0 As Byte
        <FieldOffset(18)> Public ChPatternRange1 As Byte
        <FieldOffset(19)> Public ChPatternRange2 As Byte
        <FieldOffset(20)> Public ChPatternRange3 As Byte
        <FieldOffset(21)> Public ChPatternRange4 As Byte
        <FieldOffset(22)> Public ChPatternRange5 As Byte
        <FieldOffset(23)> Public ChPatternRange6 As Byte
        <FieldOffset(24)> Public ChPatternRange7 As Byte
        <FieldOffset(25)> Public ChPatternRange8 As Byte
        <FieldOffset(26)> Public ChPatternRange9 As Byte
        <FieldOffset(27)> Public ChPatternRange10 As Byte
        <FieldOffset(28)> Public ChPatternRange11 As Byte
        <FieldOffset(29)> Public ChPatternRange12 As Byte
        <FieldOffset(30)> Public ChPatternRange13 As Byte
        <FieldOffset(31)> Public ChPatternRange14 As Byte
        <FieldOffset(32)> Public ChPatternRange15 As Byte
        <FieldOffset(33)> Public TriggerType As Byte
        ''' <summary>
        ''' This Short occupies bytes 34 and 35, directly after the one-byte TriggerType.
        ''' </summary>
        <FieldOffset(34)> Public TriggerLevel As Short
        <FieldOffset(36)> Public TriggerCh As Byte
        <FieldOffset(37)> Public ClockSel As Byte
        ''' <summary>
        ''' Starting at 40 rather than 38 leaves a two-byte gap, which puts this Integer on a
        ''' four-byte boundary.
        ''' </summary>
        <FieldOffset(40)> Public SamplingClock As Integer
        <FieldOffset(44)> Public PreTriggerLen As Integer
        ''' <summary>
        ''' This last Integer ends at byte 52, which is the full size of the block.
        ''' </summary>
        <FieldOffset(48)> Public TotalLen As Integer
    End Structure

    ''' <summary>
    ''' This structure uses default sequential layout and is never handed to the library itself. It
    ''' only carries the scalar settings into the wrapper, while the channel arrays travel
    ''' separately.
    ''' </summary>
    Structure adsms_setting_ex
        Public ChLen As Byte
        Public TriggerType As Byte
        Public TriggerLevel As Short
        Public TriggerCh As Byte
        Public ClockSel As Byte
        Public SamplingClock As Integer
        Public PreTriggerLen As Integer
        Public TotalLen As Integer
    End Structure

End Module
