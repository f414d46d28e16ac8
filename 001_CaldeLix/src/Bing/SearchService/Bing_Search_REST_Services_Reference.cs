namespace CaldeLix.Bing.SearchService {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="SearchRequest", Namespace="http://dev.virtualearth.net/webservices/v1/search")]
    public partial class SearchRequest : RequestBase {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string QueryField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private SearchOptions SearchOptionsField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private StructuredSearchQuery StructuredQueryField;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string Query {
            get {
                return this.QueryField;
            }
            set {
                if ((object.ReferenceEquals(this.QueryField, value) != true)) {
                    this.QueryField = value;
                    this.RaisePropertyChanged("Query");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public SearchOptions SearchOptions {
            get {
                return this.SearchOptionsField;
            }
            set {
                if ((object.ReferenceEquals(this.SearchOptionsField, value) != true)) {
                    this.SearchOptionsField = value;
                    this.RaisePropertyChanged("SearchOptions");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public StructuredSearchQuery StructuredQuery {
            get {
                return this.StructuredQueryField;
            }
            set {
                if ((object.ReferenceEquals(this.StructuredQueryField, value) != true)) {
                    this.StructuredQueryField = value;
                    this.RaisePropertyChanged("StructuredQuery");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="UserLocation", Namespace="http://dev.virtualearth.net/webservices/v1/common")]
    public partial class UserLocation : Location {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private Confidence ConfidenceField;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Confidence Confidence {
            get {
                return this.ConfidenceField;
            }
            set {
                if ((this.ConfidenceField.Equals(value) != true)) {
                    this.ConfidenceField = value;
                    this.RaisePropertyChanged("Confidence");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="GeocodeLocation", Namespace="http://dev.virtualearth.net/webservices/v1/common")]
    public partial class GeocodeLocation : Location {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CalculationMethodField;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CalculationMethod {
            get {
                return this.CalculationMethodField;
            }
            set {
                if ((object.ReferenceEquals(this.CalculationMethodField, value) != true)) {
                    this.CalculationMethodField = value;
                    this.RaisePropertyChanged("CalculationMethod");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="Rectangle", Namespace="http://dev.virtualearth.net/webservices/v1/common")]
    public partial class Rectangle : ShapeBase {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private Location NortheastField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private Location SouthwestField;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Location Northeast {
            get {
                return this.NortheastField;
            }
            set {
                if ((object.ReferenceEquals(this.NortheastField, value) != true)) {
                    this.NortheastField = value;
                    this.RaisePropertyChanged("Northeast");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Location Southwest {
            get {
                return this.SouthwestField;
            }
            set {
                if ((object.ReferenceEquals(this.SouthwestField, value) != true)) {
                    this.SouthwestField = value;
                    this.RaisePropertyChanged("Southwest");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="Polygon", Namespace="http://dev.virtualearth.net/webservices/v1/common")]
    public partial class Polygon : ShapeBase {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Collections.Generic.List<Location> VerticesField;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Collections.Generic.List<Location> Vertices {
            get {
                return this.VerticesField;
            }
            set {
                if ((object.ReferenceEquals(this.VerticesField, value) != true)) {
                    this.VerticesField = value;
                    this.RaisePropertyChanged("Vertices");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="Circle", Namespace="http://dev.virtualearth.net/webservices/v1/common")]
    public partial class Circle : ShapeBase {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private Location CenterField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private DistanceUnit DistanceUnitField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private double RadiusField;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Location Center {
            get {
                return this.CenterField;
            }
            set {
                if ((object.ReferenceEquals(this.CenterField, value) != true)) {
                    this.CenterField = value;
                    this.RaisePropertyChanged("Center");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public DistanceUnit DistanceUnit {
            get {
                return this.DistanceUnitField;
            }
            set {
                if ((this.DistanceUnitField.Equals(value) != true)) {
                    this.DistanceUnitField = value;
                    this.RaisePropertyChanged("DistanceUnit");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public double Radius {
            get {
                return this.RadiusField;
            }
            set {
                if ((this.RadiusField.Equals(value) != true)) {
                    this.RadiusField = value;
                    this.RaisePropertyChanged("Radius");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="FilterExpression", Namespace="http://dev.virtualearth.net/webservices/v1/common")]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.SearchRequest))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.SearchOptions))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.ListingType))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.SortOrder))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.StructuredSearchQuery))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.SearchResponse))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.QuerySuggestion))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<CaldeLix.Bing.SearchService.SearchResultSet>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.SearchResultSet))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<CaldeLix.Bing.SearchService.SearchRegion>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.SearchRegion))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<CaldeLix.Bing.SearchService.AvailableFilter>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.AvailableFilter))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.ValueListFilter))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.Neighborhood))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.FilterValue))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.Category))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.RangeFilter))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<CaldeLix.Bing.SearchService.CategoryCount>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.CategoryCount))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.Parse))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<CaldeLix.Bing.SearchService.SearchResultBase>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.SearchResultBase))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.LocationData))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.CommunityContentSearchResult))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.BusinessSearchResult))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<CaldeLix.Bing.SearchService.Category>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.CategorySpecificPropertySet))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<CaldeLix.Bing.SearchService.Neighborhood>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.PersonSearchResult))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<object>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<string>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.Dictionary<CaldeLix.Bing.SearchService.Neighborhood, int>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.Dictionary<string, object>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.Dictionary<int, CaldeLix.Bing.SearchService.CategorySpecificPropertySet>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.RequestBase))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(Microsoft.Maps.MapControl.WPF.Credentials))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.ExecutionOptions))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.UserProfile))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.Heading))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.UserLocation))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.Location))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.GeocodeLocation))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.Confidence))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.DeviceType))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.DistanceUnit))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.ShapeBase))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.Rectangle))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.Polygon))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<CaldeLix.Bing.SearchService.Location>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.Circle))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.SizeOfint))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.FilterExpressionBase))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.LogicalOperator))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.CompareOperator))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.FilterExpressionClause))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<CaldeLix.Bing.SearchService.FilterExpressionBase>))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.ResponseBase))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.ResponseSummary))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.AuthenticationResultCode))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.ResponseStatusCode))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.GeocodeResult))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(CaldeLix.Bing.SearchService.Address))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(System.Collections.Generic.List<CaldeLix.Bing.SearchService.GeocodeLocation>))]
    public partial class FilterExpression : FilterExpressionBase {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private CompareOperator CompareOperatorField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private object FilterValueField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int PropertyIdField;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public CompareOperator CompareOperator {
            get {
                return this.CompareOperatorField;
            }
            set {
                if ((this.CompareOperatorField.Equals(value) != true)) {
                    this.CompareOperatorField = value;
                    this.RaisePropertyChanged("CompareOperator");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public object FilterValue {
            get {
                return this.FilterValueField;
            }
            set {
                if ((object.ReferenceEquals(this.FilterValueField, value) != true)) {
                    this.FilterValueField = value;
                    this.RaisePropertyChanged("FilterValue");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int PropertyId {
            get {
                return this.PropertyIdField;
            }
            set {
                if ((this.PropertyIdField.Equals(value) != true)) {
                    this.PropertyIdField = value;
                    this.RaisePropertyChanged("PropertyId");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="FilterExpressionClause", Namespace="http://dev.virtualearth.net/webservices/v1/common")]
    public partial class FilterExpressionClause : FilterExpressionBase {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Collections.Generic.List<FilterExpressionBase> ExpressionsField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private LogicalOperator LogicalOperatorField;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Collections.Generic.List<FilterExpressionBase> Expressions {
            get {
                return this.ExpressionsField;
            }
            set {
                if ((object.ReferenceEquals(this.ExpressionsField, value) != true)) {
                    this.ExpressionsField = value;
                    this.RaisePropertyChanged("Expressions");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public LogicalOperator LogicalOperator {
            get {
                return this.LogicalOperatorField;
            }
            set {
                if ((this.LogicalOperatorField.Equals(value) != true)) {
                    this.LogicalOperatorField = value;
                    this.RaisePropertyChanged("LogicalOperator");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="SearchResponse", Namespace="http://dev.virtualearth.net/webservices/v1/search")]
    public partial class SearchResponse : ResponseBase {
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private QuerySuggestion QuerySuggestionField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Collections.Generic.List<SearchResultSet> ResultSetsField;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public QuerySuggestion QuerySuggestion {
            get {
                return this.QuerySuggestionField;
            }
            set {
                if ((object.ReferenceEquals(this.QuerySuggestionField, value) != true)) {
                    this.QuerySuggestionField = value;
                    this.RaisePropertyChanged("QuerySuggestion");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Collections.Generic.List<SearchResultSet> ResultSets {
            get {
                return this.ResultSetsField;
            }
            set {
                if ((object.ReferenceEquals(this.ResultSetsField, value) != true)) {
                    this.ResultSetsField = value;
                    this.RaisePropertyChanged("ResultSets");
                }
            }
        }
    }
}
