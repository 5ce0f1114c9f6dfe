' Stand-in for "IMask Support.exe", the helper program that i-Mask starts for each queued file.
' What the original did is not known from i-Mask's code; this one starts and ends at once.
Module Program
    Sub Main()
    End Sub
End Module
