Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    Partial Friend Class WinFormStrings
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Tube ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Tube() As String
            Get
                Return ResourceManager.GetString("Tube", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die TunnelMeter ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property TunnelMeter() As String
            Get
                Return ResourceManager.GetString("TunnelMeter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die TypMon ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property TypMon() As String
            Get
                Return ResourceManager.GetString("TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Unit ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Unit() As String
            Get
                Return ResourceManager.GetString("Unit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Units ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Units() As String
            Get
                Return ResourceManager.GetString("Units", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Use ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Use() As String
            Get
                Return ResourceManager.GetString("Use", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die User ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property User() As String
            Get
                Return ResourceManager.GetString("User", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die ValueType ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property ValueType() As String
            Get
                Return ResourceManager.GetString("ValueType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Vertical ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Vertical() As String
            Get
                Return ResourceManager.GetString("Vertical", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Warning ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Warning() As String
            Get
                Return ResourceManager.GetString("Warning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Water ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Water() As String
            Get
                Return ResourceManager.GetString("Water", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Weathering ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Weathering() As String
            Get
                Return ResourceManager.GetString("Weathering", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Weekly ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Weekly() As String
            Get
                Return ResourceManager.GetString("Weekly", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Weir ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Weir() As String
            Get
                Return ResourceManager.GetString("Weir", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Year ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Year() As String
            Get
                Return ResourceManager.GetString("Year", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Year and Month ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property YearAndMonth() As String
            Get
                Return ResourceManager.GetString("YearAndMonth", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Year and Week No. ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property YearAndWeekNum() As String
            Get
                Return ResourceManager.GetString("YearAndWeekNum", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Yearly ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Yearly() As String
            Get
                Return ResourceManager.GetString("Yearly", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
