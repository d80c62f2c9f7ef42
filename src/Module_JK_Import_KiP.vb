''' <summary>
''' Holds three shared JK_Bibliotekax_4 objects, created once and reachable from any code in the
''' project.
''' </summary>
Module Module_JK_Import_KiP

    Public Form_Status As New JK_Bibliotekax_4.JK_Form_Status
    Public Form_Autor As New JK_Bibliotekax_4.JK_Form_Autor
    Public JK_Progres As New JK_Bibliotekax_4.JK_Progress
End Module
