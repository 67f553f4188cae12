' Stand-in for the CSV bulk-registration converter (CsvConverter.exe, おまかせ君一括登録ツール), a
' separate program that is not part of this code. The manager starts it from the install folder
' with an edition argument and reloads its folder tree when it exits; this stand-in starts and
' exits, so that the manager's own code runs.
Module Program
    Sub Main()
    End Sub
End Module
