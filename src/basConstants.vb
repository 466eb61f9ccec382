''' <summary>
''' The library's own constants that the PelmeNix contract does not carry. Company_Type,
''' Doc_Source_Type, Public_Or_Private_Mode and Search_String are the contract's types, joined by
''' alias imports in ObteRa.vbproj.
''' </summary>
Module basConstants

    ''' <summary>
    ''' The DocumentLink.DocCatID a document is linked under, the same numbers as
    ''' PelmeNixService.basConstantsDocLinkCategoryEnum: demographics to the patient, appointments
    ''' to the appointment, charts to the visit.
    ''' </summary>
    Public Enum Doc_Category_Type
        Demographics = 1
        Appointments = 5
        Charts = 23
    End Enum

End Module
