' Stand-in for the client framework's GUI enumerations (TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations),
' the values the framework controls' designer properties take.
Namespace TELTANORSystem.ConstantsAndStructures

    Partial Public Class TELTANOREnumerations

        ''' <summary>Where a control's caption (associate) label sits relative to the control.</summary>
        Public Enum TELTANORCaptionlabelPosition
            NONE = 0
            Undefined
            Normal
            Left
            TELTANORLeft
            West
            LeftTop
            Left_TOP
            NorthWest
            TopLeft
            Top
            Right
        End Enum

        ''' <summary>Which characters a TELTANORTextBox accepts.</summary>
        Public Enum TELTANORTextSpec
            None = 0
            All
            All_Valid_Characters
            FreeForm
            NORMAL
            Alpha
            AlphaNumeric
            ALPHA_NUMERIC
            NumbersAndUCAlphabets
            Numeric
            Numeric_0_9
            NumericsOnly
            NumericOnlySansMarks
            LeftNumeric
            [Integer]
            Integers
            [Decimal]
            Money
        End Enum

        ''' <summary>How a control grows to fit its content.</summary>
        Public Enum TELTANORControlGrowToFitSpecs
            None = 0
            FitNone
            NoGrow
            Disabled
            [True]
            CompleteText
            CONTROL_REGION
            Width
            Height
            Horizontally_And_Vertically
            NewLines
            Decrease
            RightShrink
            Dock
        End Enum

        ''' <summary>Display format of a TELTANOR date picker.</summary>
        Public Enum TELTANORDateTimeFormat
            MMDDYYYY = 0
            IsoDate
        End Enum

        ''' <summary>Look of a TELTANOR date picker.</summary>
        Public Enum TELTANORDatePickerStyle
            None = 0
            NotSpecified
            Normal
            Standard
            ENGLISH
            DropDown
            DropdownHasBorder
            SHOW_CHECK_BOX_AND_DROP_DOWN
            MONTH_YEAR
            QSSDP1
            TELTANORSlim
        End Enum

        ''' <summary>What a TELTANOR date picker shows when it is given a date it cannot show.</summary>
        Public Enum TELTANORDateOnErrorSpecs
            NotSet = 0
            Current
        End Enum

    End Class

End Namespace
