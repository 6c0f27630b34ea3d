' Plain data classes that Newtonsoft.Json maps to and from customer JSON, with Customer2 as the
' root holding an Address array and one CustomerAttributes block. Apart from account and the two
' arrays, every value is a String, so figures such as credit_limit or balance stay as text for
' callers to parse. Property names mostly match the JSON keys as written, and the Pascal-case ones
' use JsonProperty so serialized output keeps the lowercase key.
Imports Newtonsoft.Json

Public NotInheritable Class CustomerModels
    Public NotInheritable Class Address
        Public Property first_name As String
        Public Property last_name As String
        Public Property email As String
        Public Property country As String
        Public Property state As String
        ''' <summary>
        ''' Without this attribute, serializing would write the key as "City", and the attribute
        ''' keeps it as "city".
        ''' </summary>
        <JsonProperty("city")>
        Public Property City As String
        Public Property postcode As String
        ''' <summary>
        ''' street is an array, so several street lines are held as separate elements rather than
        ''' one joined string.
        ''' </summary>
        Public Property street As String()
        Public Property telephone As String
        Public Property company As String
    End Class
    Public NotInheritable Class CustomerAttributes
        Public Property is_enabled As String
        Public Property credit_limit As String
        Public Property balance As String
        Public Property credit_avaliable As String

        Public Property prof_alpha_1 As String
        Public Property prof_alpha_2 As String
        Public Property prof_alpha_3 As String
        Public Property prof_alpha_4 As String
        Public Property prof_alpha_5 As String

        Public Property prof_cod_1 As String
        Public Property prof_cod_2 As String
        Public Property prof_cod_3 As String
        Public Property prof_cod_4 As String
        Public Property prof_cod_5 As String

        Public Property prof_dat_1 As String
        Public Property prof_dat_2 As String
        Public Property prof_dat_3 As String
        Public Property prof_dat_4 As String
        Public Property prof_dat_5 As String

        Public Property prof_no_1 As String
        Public Property prof_no_2 As String
        Public Property prof_no_3 As String
        Public Property prof_no_4 As String
        Public Property prof_no_5 As String
        <JsonProperty("name")>
        Public Property Name As String
        Public Property terms_cod As String
        Public Property categ_cod As String
        Public Property categ_cod_descr As String
        <JsonProperty("sls_rep")>
        Public Property SalesRep As String
        Public Property cust_type As String
        Public Property store As String
    End Class
    Public NotInheritable Class Customer2
        <JsonProperty("id")>
        Public Property Id As String
        Public Property email As String
        Public Property first_name As String
        Public Property last_name As String
        ''' <summary>
        ''' When the JSON has no addresses key, Newtonsoft leaves this as Nothing rather than an
        ''' empty array, so check it before iterating.
        ''' </summary>
        Public Property addresses As Address()
        Public Property attributes As CustomerAttributes
        Public Property account As Boolean
    End Class
End Class
