' Writes a value-type structure to a binary stream as its raw marshaled bytes and reads it back,
' using an unmanaged buffer of Marshal.SizeOf bytes between the two. Data written by WriteTo can
' only be read back by ReadFrom with the same structure type and layout.
Imports System.IO
Imports System.Runtime.InteropServices

Module ModuleReadWriteStructure

    ''' <summary>
    ''' 構造体をバイナリで書き込む
    ''' </summary>
    ''' <param name="writer">書き込み先</param>
    ''' <param name="s">書き込む構造体</param>
    Public Sub WriteTo(Of TStruct As Structure)(ByVal writer As BinaryWriter, ByVal s As TStruct)
        Dim size As Integer = Marshal.SizeOf(GetType(TStruct))
        Dim buffer(size - 1) As Byte
        Dim ptr As IntPtr = IntPtr.Zero

        Try
            ptr = Marshal.AllocHGlobal(size)
            Marshal.StructureToPtr(s, ptr, False)
            ' The bytes are copied into the managed buffer before the Finally block frees the
            ' unmanaged memory.
            Marshal.Copy(ptr, buffer, 0, size)
        Finally
            If ptr <> IntPtr.Zero Then Marshal.FreeHGlobal(ptr)
        End Try

        writer.Write(buffer)
    End Sub

    ''' <summary>
    ''' バイナリから構造体を読み込む
    ''' </summary>
    ''' <param name="reader">読み込み元</param>
    ''' <returns>読み込んだ構造体</returns>
    Public Function ReadFrom(Of TStruct As Structure)(ByVal reader As BinaryReader) As TStruct
        Dim ptr As IntPtr
        Dim size As Integer = Marshal.SizeOf(GetType(TStruct))
        ptr = IntPtr.Zero

        Try
            ptr = Marshal.AllocHGlobal(size)
            ' ReadBytes returns fewer bytes at the end of the stream, and then this copy throws,
            ' so the stream must still hold a full size bytes.
            Marshal.Copy(reader.ReadBytes(size), 0, ptr, size)
            Return DirectCast(Marshal.PtrToStructure(ptr, GetType(TStruct)), TStruct)
        Finally
            If ptr <> IntPtr.Zero Then Marshal.FreeHGlobal(ptr)
        End Try
    End Function

End Module
