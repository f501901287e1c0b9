Imports System.IO.MemoryMappedFiles

Namespace Pribevel

    ' ====================================================================================
    '   SLOTS - numbered Single values shared with the program that drives the hardware
    '   They live in a memory map backed by a file at a fixed place, so that every program
    '   on the computer that opens the same file sees the same values at once.
    ' ====================================================================================
    Public Module Slots

        Public Const SlotCount As Int32 = 1000
        Public ReadOnly SlotsFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "Pribevel_Slots.bin")

        Private ReadOnly View As MemoryMappedViewAccessor = OpenView()

        Private Function OpenView() As MemoryMappedViewAccessor
            Dim fs As New IO.FileStream(SlotsFile, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            If fs.Length < SlotCount * 4 Then fs.SetLength(SlotCount * 4)
            Dim mmf As MemoryMappedFile = MemoryMappedFile.CreateFromFile(fs, Nothing, SlotCount * 4, _
                MemoryMappedFileAccess.ReadWrite, IO.HandleInheritability.None, False)
            Return mmf.CreateViewAccessor()
        End Function

        ' Returns 0 where the slot holds NaN, or the index is outside 0..SlotCount-1.
        Public Function ReadSlot_NoNan(ByVal index As Int32) As Single
            If index < 0 OrElse index >= SlotCount Then Return 0
            Dim v As Single = View.ReadSingle(index * 4)
            If Single.IsNaN(v) Then Return 0
            Return v
        End Function

        ' A write outside 0..SlotCount-1 is dropped.
        Public Sub WriteSlot(ByVal index As Int32, ByVal value As Single)
            If index < 0 OrElse index >= SlotCount Then Exit Sub
            View.Write(index * 4, value)
        End Sub

    End Module

End Namespace
