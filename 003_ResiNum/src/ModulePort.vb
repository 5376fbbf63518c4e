''' <summary>
''' Holds one shared constant, the communication port number 51038.
''' </summary>
Module ModulePort

    Public Const COMM_PORT_NO = 51038

End Module
