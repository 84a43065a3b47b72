''' <summary>
''' ToString is the only member, so each implementer decides the text layout of its request
''' parameters, and callers holding this interface type get that text without knowing the concrete
''' class.
''' </summary>
Public Interface IReportRequestParms

    'Module attributes are custom properties for this object types.

    '*****************************************************************************
    'SUPERCLASS(ES):          NA

    'SUBCLASSES:              See each concrete class for subclasses.

    'INTERFACES:              See each concrete class for implemented interfaces.

    'PATTERN(S) USED:         NA

    'CONSTRUCTOR LOGIC:       NA

    'NOTES:                   Abstract classes are used when an behavior is needed
    '                         in each object instance.  Generally, custom properties
    '                         of subclasses are assigned in the SUB NEW of the
    '                         subclasses.

    '*****************************************************************************


#Region "Module Events"

    'Module Events are the functions used to provide "services" that an  object can
    'provide to other objects.  They are generally used to change or modify values
    'of the object's properties or property values of other objects.  However,
    'module events should be cautiously used to modify the object reference of
    'other objects, BUT they are oft used to update other TELTANOR Controls.
    Function ToString() As String

#End Region

End Interface
