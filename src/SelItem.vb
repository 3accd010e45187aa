''' <summary>
''' Shared patient type, set to 1 or 2 by the selection form.
''' </summary>
Module SelItem
   Public PatientType As Integer
End Module
