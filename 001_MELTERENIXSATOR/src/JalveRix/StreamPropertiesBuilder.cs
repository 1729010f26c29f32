/*
 * Reads sections of an XML document into model objects through a set of Builder subclasses, each
 * responsible for one element and its children. Every builder follows one pattern: StartElement
 * records the element name and clears the pending text, returning a nested builder for known child
 * sections and null otherwise; ElementValue stores the text; EndElement writes that text into the
 * target object by element name and returns false only on the builder's own closing tag. Parents
 * hand targets down through setData and reuse one child builder instance, so children reset their
 * state per item. Tube and segment results flow back up through the finishTube and finishSegment
 * callbacks.
 */
using System;
using System.Xml;
using MELTEREN.HX;
using System.Collections;

namespace MELTEREN.IXSATOR.JalveRix
{
	/// <summary>
	/// Fills stream properties into either an HXStream or an HXHeader, whichever setData received
	/// last. The closing tag that ends it is chosen through setElementAs, so one class serves inlet
	/// streams, outlet streams and header stream properties.
	/// </summary>
	internal class StreamPropertiesBuilder: Builder
	{
		/// <summary>
		/// Name of the last started element and its text; StartElement resets the text so each
		/// element begins with null.
		/// </summary>
		private string currentName;
		private string currentValue;
		/// <summary>
		/// Closing tag that ends this section. It must be set before the builder is handed out,
		/// because EndElement compares against it before any field matching.
		/// </summary>
		private string currentElement;
        private HXStream data;
        private HXHeader headerData;
        public void setElementAs(string s)
        {
            this.currentElement = s;
        }
		/// <summary>
		/// Targets a stream. Clearing headerData keeps the two targets mutually exclusive, so a
		/// builder reused after a header does not keep writing into that header.
		/// </summary>
		public void setData(HXStream d)
		{
			this.data = d;
            this.headerData = null;
		}
        /// <summary>
        /// Targets a header; data is nulled for the same reason, and EndElement checks data first,
        /// so only one target is written.
        /// </summary>
        public void setData(HXHeader d)
        {
            this.headerData = d;
            this.data = null;
        }
		/// <summary>
		/// All fields here are leaf elements, so no nested builder is returned. Clearing
		/// currentValue stops text from an earlier element leaking into an element that has none.
		/// </summary>
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			return null;
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		/// <summary>
		/// Each recognised element writes currentValue into the matching field, passing the field's
		/// present value as the fallback argument to Defaults.get. Enum fields go through an int
		/// cast in both directions. Some names, such as tubenumber and banknumber, only write a
		/// stream target and leave a header untouched.
		/// </summary>
		public override bool EndElement(XmlReader reader)
		{
			// Checked first, so the section's own closing tag ends the builder before any field
			// name is compared.
			if (reader.Name.Equals(this.currentElement)) {
				return false;
			} else if (reader.Name.Equals("tubenumber")) {
                if (this.data != null)
                {
                    this.data.TubeNumber = Defaults.get(this.currentValue, this.data.TubeNumber);
                }
                else if (this.headerData != null)
                {
                    
                }
            } else if (reader.Name.Equals("direction")) {
                if (this.data != null)
                {
                    // Example: a direction text of 1 is passed as an int and cast to
                    // HXTubeDirection, so the XML carries the enum's numeric value, not its name.
                    this.data.Direction = (HXTubeDirection)Defaults.get(this.currentValue, (int)this.data.Direction);
                }
                else if (this.headerData != null)
                {
                    this.headerData.Direction = (HXTubeDirection)Defaults.get(this.currentValue, (int)this.headerData.Direction);
                }
			} else if (reader.Name.Equals("streamtype")) {
                if (this.data != null)
                {
                    this.data.TubeEndType = (HXTubeEndHeaderType)Defaults.get(this.currentValue, (int)this.data.TubeEndType);
                }
                else if (this.headerData != null)
                {
                    this.headerData.HeaderType = (HXTubeEndHeaderType)Defaults.get(this.currentValue, (int)this.headerData.HeaderType);
                }
			} else if (reader.Name.Equals("headerposition")) {
			} else if (reader.Name.Equals("headernumber")) {
                if (this.data != null)
                {
                    this.data.HeaderNumber = Defaults.get(this.currentValue, this.data.HeaderNumber);
                }
                else if (this.headerData != null)
                {
                    this.headerData.HeaderNumber = Defaults.get(this.currentValue, this.headerData.HeaderNumber);
                }
			} else if (reader.Name.Equals("banknumber")) {
                if (this.data != null)
                {
                    this.data.BankNumber = Defaults.get(this.currentValue, this.data.BankNumber);
                }
                else if (this.headerData != null)
                {
                }
			} else if (reader.Name.Equals("fluidstate")) {
                if (this.data != null)
                {
                    // FluidState lives on the nested StreamState object, so the code relies on
                    // StreamState being non-null on whichever target is set.
                    this.data.StreamState.FluidState = (FluidStates)Defaults.get(this.currentValue, (int)this.data.StreamState.FluidState);
                }
                else if (this.headerData != null)
                {
                    this.headerData.StreamState.FluidState = (FluidStates)Defaults.get(this.currentValue, (int)this.headerData.StreamState.FluidState);
                }

			} else if (reader.Name.Equals("inputparam")) {
			} else if (reader.Name.Equals("temperature")) {
                if (this.data != null)
                {
                    this.data.StreamState.Temperature = Defaults.get(this.currentValue, this.data.StreamState.Temperature);
                }
                else if (this.headerData != null)
                {
                    this.headerData.StreamState.Temperature = Defaults.get(this.currentValue, this.headerData.StreamState.Temperature);
                }
			} else if (reader.Name.Equals("pressure")) {
                if (this.data != null)
                {
                    this.data.StreamState.Pressure = Defaults.get(this.currentValue, this.data.StreamState.Pressure);
                }
                else if (this.headerData != null)
                {
                    this.headerData.StreamState.Pressure = Defaults.get(this.currentValue, this.headerData.StreamState.Pressure);
                }
			} else if (reader.Name.Equals("massfraction")) {
                if (this.data != null)
                {
                    this.data.StreamState.MassFraction = Defaults.get(this.currentValue, this.data.StreamState.MassFraction);
                }
                else if (this.headerData != null)
                {
                    this.headerData.StreamState.MassFraction = Defaults.get(this.currentValue, this.headerData.StreamState.MassFraction);
                }
			} else if (reader.Name.Equals("massflowrate")) {
                if (this.data != null)
                {
                    this.data.StreamState.MassFlowRate = Defaults.get(this.currentValue, this.data.StreamState.MassFlowRate);
                }
                else if (this.headerData != null)
                {
                    this.headerData.StreamState.MassFlowRate = Defaults.get(this.currentValue, this.headerData.StreamState.MassFlowRate);
                }
			} else if (
				reader.Name.Equals("field1long") ||
				reader.Name.Equals("field2long") ||
				reader.Name.Equals("field1double") ||
				reader.Name.Equals("field2double")) {

			} else {
				// Logs currentName, the most recently started element, rather than the closing
				// tag's name. The method still returns true, so parsing continues past unknown
				// elements.
				Console.WriteLine("StreamPropertiesBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
	}
	/// <summary>
	/// Collects integer tube numbers from repeated child elements into an ArrayList. The item
	/// element name and the closing section name are configurable, so the same class reads a
	/// header's upstream and downstream tubes and a tube's front and back connections.
	/// </summary>
	internal class TubeListBuilder: Builder
	{
		private string currentName;
		private string currentValue;
		private string currentDirection;
		private string currentTubeElementName;
		/// <summary>
		/// The list is supplied by the caller, and getList returns that same instance. A caller
		/// must therefore supply a fresh list for each item so entries from different items do not
		/// mix.
		/// </summary>
		private ArrayList data;
		public ArrayList getList()
		{
			return this.data;
		}
		public void setDirection(string d)
		{
			this.currentDirection = d;
		}
		public void setTubeElementName(string d)
		{
			this.currentTubeElementName = d;
		}
		public void setData(ArrayList d)
		{
			this.data = d;
		}
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			return null;
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals(this.currentDirection)) {
				return false;
			} else if (reader.Name.Equals(this.currentTubeElementName)) {
				// Each matching element appends one entry, using -1 as the fallback; duplicates
				// are kept in document order. Example: two tube elements with texts 4 and 7 give
				// the list [4, 7].
				int nr = Defaults.get(this.currentValue, - 1);
				this.data.Add(nr);
			} else {
				Console.WriteLine("TubeListBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
	}
	
	/// <summary>
	/// Fills one HXHeader. Tube lists go to two TubeListBuilders and stream properties to a
	/// StreamPropertiesBuilder, while headertype and headernumber are read directly by this
	/// builder.
	/// </summary>
	internal class HeaderBuilder: Builder
	{
		private string currentName;
		private string currentValue;
        private TubeListBuilder upstream;
        private TubeListBuilder downstream;
        private StreamPropertiesBuilder spb;
        private HXHeader data;
        /// <summary>
        /// The child builders are created once here and reused for every header, which is why
        /// setData must reset them.
        /// </summary>
        public HeaderBuilder()
            : base()
        {
            this.upstream = new TubeListBuilder();
            this.downstream = new TubeListBuilder();
            this.spb = new StreamPropertiesBuilder();
        }
        /// <summary>
        /// Must be called before each header. It gives both tube builders fresh lists and points
        /// the stream builder at this header, which also clears any stream target left on it.
        /// </summary>
        public void setData(HXHeader d)
        {
            this.data = d;
            this.upstream.setDirection("upstreamtubes");
            this.upstream.setTubeElementName("tube");
            this.upstream.setData(new ArrayList());
            this.downstream.setDirection("downstreamtubes");
            this.downstream.setTubeElementName("tube");
            this.downstream.setData(new ArrayList());
            this.spb.setData(this.data);
        }
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			if (reader.Name.Equals("upstreamtubes")) {
				return this.upstream;
			} else if (reader.Name.Equals("downstreamtubes")) {
				return this.downstream;
			} else if (reader.Name.Equals("streamproperties")) {
				// Set on every use because the StreamPropertiesBuilder ends on this tag here,
				// while the stream builders make the same class end on other tags.
				this.spb.setElementAs("streamproperties");
				return this.spb;
			} else {
				return null;
			}
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
			// headernumber is applied as soon as its text arrives rather than at its closing tag,
			// with -1 as the fallback. The null check guards text seen before any element has
			// started.
			if (this.currentName != null && this.currentName.Equals("headernumber")) {
				this.data.HeaderNumber = Defaults.get(this.currentValue, - 1);
			}
		}
		
		public override bool EndElement(XmlReader reader)
		{
			// On the closing header tag, the collected tube numbers are copied into the header's
			// own collections, downstream first. The header then keeps them after the shared lists
			// are replaced at the next setData.
			if (reader.Name.Equals("header")) {
				foreach(int downTube in this.downstream.getList())
				{
                    this.data.DownStreamTubes.Add(downTube);
				}
				foreach(int upTube in this.upstream.getList())
				{
                    this.data.UpStreamTubes.Add(upTube);
				}
                this.data.HeaderNumber = data.HeaderNumber;
				return false;
            }
            else if (reader.Name.Equals("headertype"))
            {
                // The enum is stored by its numeric value, with the current HeaderType as the
                // fallback.
                this.data.HeaderType = (HXTubeEndHeaderType)Defaults.get(this.currentValue, (int)this.data.HeaderType);
            }
            else
            {
				Console.WriteLine("HeaderBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
	}
	
	/// <summary>
	/// Creates one HXHeader per header element, adds it to the collection before it is filled, and
	/// hands the single shared HeaderBuilder the job of filling it.
	/// </summary>
	internal class HeadersBuilder: Builder
	{
		private string currentName;
		private string currentValue;
        private HeaderBuilder hb;
        private HXHeaders data;
        public HeadersBuilder()
            : base()
        {
            this.hb = new HeaderBuilder();
        }
        public void setData(HXHeaders d)
        {
            this.data = d;
        }
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
            if (reader.Name.Equals("header"))
            {
                // A new header object is made each time and only the builder is reused, so headers
                // already in the collection are not overwritten.
                HXHeader head = new HXHeader();
                this.hb.setData(head);
                this.data.Add(head);
                return this.hb;
            }
            else
            {
                return null;
            }
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("headers")) {
				return false;
			} else {
				Console.WriteLine("HeadersBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
	}
	
	/// <summary>
	/// Outer wrapper whose only recognised child is headers. It passes its collection straight to
	/// the HeadersBuilder, so both refer to the same HXHeaders.
	/// </summary>
	internal class HeaderInformationBuilder: Builder
	{
		private string currentName;
		private string currentValue;
        private HeadersBuilder hb;
        private HXHeaders data;
        public HeaderInformationBuilder()
            : base()
        {
            this.hb = new HeadersBuilder();
        }
        public void setData(HXHeaders d)
        {
            this.data = d;
            // Must run before parsing, since HeadersBuilder.StartElement adds new headers to this
            // collection and has no collection to add to otherwise.
            this.hb.setData(d);
        }
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
            if (reader.Name.Equals("headers"))
            {
                return this.hb;
            }
            else
            {
                return null;
            }
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("headerinformation")) {
				return false;
			} else {
				Console.WriteLine("HeaderInformationBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
		
	}
	
	/// <summary>
	/// Holds moisture, temperature and velocity for one segment and reports them to its
	/// SegmentsBuilder when the segment closes.
	/// </summary>
	internal class SegmentBuilder: Builder
	{
		private string currentName;
		private string currentValue;
		private SegmentsBuilder parent;
		private double m; //Moisture %
		private double t; //Temperature C
		private double v; //Velocity m/s
		public double getMoisture()
		{
			return this.m;
		}
		public double getTemperature()
		{
			return this.t;
		}
		public double getVelocity()
		{
			return this.v;
		}
		/// <summary>
		/// The parent reference is needed so the closing segment tag can call back into
		/// finishSegment.
		/// </summary>
		public SegmentBuilder(SegmentsBuilder p): base()
		{
			this.parent = p;
			this.clear();
		}
		/// <summary>
		/// Zeroes all three values, so a segment that omits an element contributes 0 for it.
		/// </summary>
		public void clear()
		{
			this.m = 0;
			this.t = 0;
			this.v = 0;
		}
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			return null;
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		public override bool EndElement(XmlReader reader)
		{
			// finishSegment reads the three values and then calls clear, so it must run before
			// returning; the next segment then starts from zeros.
			if (reader.Name.Equals("segment")) {
				this.parent.finishSegment();
				return false;
			} else if (reader.Name.Equals("moisture")) {
				this.m = Defaults.get(this.currentValue, 0.0);
			} else if (reader.Name.Equals("temperature")) {
				this.t = Defaults.get(this.currentValue, 0.0);
			} else if (reader.Name.Equals("velocity")) {
				this.v = Defaults.get(this.currentValue, 0.0);
			} else {
				Console.WriteLine("SegmentBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
		
	}
	
	/// <summary>
	/// Keeps three parallel lists with one entry per finished segment in document order, so index k
	/// in each list refers to the same segment.
	/// </summary>
	internal class SegmentsBuilder: Builder
	{
		private string currentName;
		private string currentValue;
		private SegmentBuilder sb;
		/// <summary>
		/// The lists hold boxed doubles, and consumers cast each entry back with (double).
		/// </summary>
		private ArrayList t;
		private ArrayList m;
		private ArrayList v;
		private TubeBuilder parent;
		public ArrayList getTemperatures()
		{
			return this.t;
		}
		public ArrayList getMoistures()
		{
			return this.m;
		}
		public ArrayList getVelocities()
		{
			return this.v;
		}
		/// <summary>
		/// The single SegmentBuilder is created with this builder as its parent, so finished
		/// segments come back through finishSegment.
		/// </summary>
		public SegmentsBuilder(TubeBuilder p): base()
		{
			this.parent = p;
			this.sb = new SegmentBuilder(this);
			this.clear();
		}
		/// <summary>
		/// Replaces the lists rather than emptying them, so lists already returned by the getters
		/// keep their contents.
		/// </summary>
		public void clear()
		{
			this.t = new ArrayList();
			this.m = new ArrayList();
			this.v = new ArrayList();
		}
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			if (reader.Name.Equals("segment")) {
				return this.sb;
			} else {
				return null;
			}
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		/// <summary>
		/// Appends the current segment's values to all three lists together, keeping them the same
		/// length, then resets the segment builder. Example: after two segments with temperatures
		/// 20 and 22, the temperature list is [20.0, 22.0].
		/// </summary>
		public void finishSegment()
		{
			this.t.Add(this.sb.getTemperature());
			this.v.Add(this.sb.getVelocity());
			this.m.Add(this.sb.getMoisture());
			this.sb.clear();
		}
		
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("segments")) {
				return false;
			} else {
				Console.WriteLine("SegmentsBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
	}
	
	/// <summary>
	/// Gathers one tube: its number, its end or header type, its segment lists, and its front and
	/// back connection lists. TubeInformationBuilder reads all of these through the getters inside
	/// finishTube.
	/// </summary>
	internal class TubeBuilder: Builder
	{
		private string currentName;
		private string currentValue;
		private SegmentsBuilder sb;
		private TubeListBuilder frontBuilder;
		private TubeListBuilder backBuilder;
		private TubeInformationBuilder parent;
        /// <summary>
        /// Set by the parent from an attribute just before this builder is handed out, not from a
        /// child element.
        /// </summary>
        private HXTubeEndHeaderType status;
		private int tubeNumber;
		public int getTubeNumber()
		{
			return this.tubeNumber;
		}
        public void setTubeEndHeaderType(HXTubeEndHeaderType t)
        {
            this.status = t;
        }
        public HXTubeEndHeaderType getTubeEndHeaderType()
        {
            return this.status;
        }
		public ArrayList getFrontConnections()
		{
			return this.frontBuilder.getList();
		}
		public ArrayList getBackConnections()
		{
			return this.backBuilder.getList();
		}
		public ArrayList getTemperatures()
		{
			return this.sb.getTemperatures();
		}
		public ArrayList getMoistures()
		{
			return this.sb.getMoistures();
		}
		public ArrayList getVelocities()
		{
			return this.sb.getVelocities();
		}
		/// <summary>
		/// Front and back connections both use connectedtube as the item element and differ only in
		/// the closing section tag.
		/// </summary>
		public TubeBuilder(TubeInformationBuilder p): base()
		{
			this.parent = p;
			this.sb = new SegmentsBuilder(this);
			this.frontBuilder = new TubeListBuilder();
			this.frontBuilder.setDirection("connectedfront");
			this.frontBuilder.setTubeElementName("connectedtube");
			this.backBuilder = new TubeListBuilder();
			this.backBuilder.setDirection("connectedback");
			this.backBuilder.setTubeElementName("connectedtube");
			this.clear();
		}
		
		/// <summary>
		/// Resets per-tube state after each tube. A tube number of -1 marks a tube with no
		/// tubenumber, status returns to Unknown, and the list builders get new lists so the
		/// previous tube's connections are not carried over.
		/// </summary>
		public void clear()
		{
			this.sb.clear();
			this.frontBuilder.setData(new ArrayList());
			this.backBuilder.setData(new ArrayList());
			this.tubeNumber = - 1;
            this.status = HXTubeEndHeaderType.Unknown;
		}
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			if (reader.Name.Equals("segments")) {
				return this.sb;
			} else if (reader.Name.Equals("connectedback")) {
				return this.backBuilder;
			} else if (reader.Name.Equals("connectedfront")) {
				return this.frontBuilder;
			} else {
				return null;
			}
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		public override bool EndElement(XmlReader reader)
		{
			// finishTube reads this builder's state and then calls clear, so the call has to come
			// before anything else touches that state.
			if (reader.Name.Equals("tube")) {
				this.parent.finishTube();
				return false;
			} else if (reader.Name.Equals("tubenumber")) {
				// Uses the current number, -1 after clear, as the fallback.
				this.tubeNumber = Defaults.get(this.currentValue, this.tubeNumber);
			} else {
				Console.WriteLine("TubeBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
	}
	
	/// <summary>
	/// Collects all tubes into three 2-D arrays indexed by tube number and segment. It wires tube
	/// connections and plugs into HXTubeConnections as each tube finishes, and hands the arrays to
	/// HXAirSideData on the closing tag.
	/// </summary>
	internal class TubeInformationBuilder: Builder
	{
		private string currentName;
		private string currentValue;
		private TubeBuilder tb;
		//
		// The data being built
		//
        private HXAirSideData data;
        /// <summary>
        /// Receives plug flags and connections as each tube finishes.
        /// </summary>
        private HXTubeConnections jtaData;
		//
		// Holds the values at each tube segment
		//
		private double[,] t; //[tube][segment]
		/// <summary>
		/// Same [tube][segment] layout as t.
		/// </summary>
		private double[,] v;
		private double[,] m;
		//
		// The current tube index
		//
		private int tubeIndex;
        public TubeInformationBuilder() : base()
        {
            this.tb = new TubeBuilder(this);
        }

        /// <summary>
        /// nr and ns are the tube and segment counts. The arrays get one extra row and column so
        /// tube numbers 1..nr and segments 1..ns index directly, leaving index 0 unused; for
        /// example, nr=3 and ns=4 give 4x5 arrays. Must be called before the tube section, since
        /// finishTube writes into these arrays.
        /// </summary>
        public void setData(HXAirSideData d, HXTubeConnections j, int nr, int ns)
        {
            this.data = d;
            this.jtaData = j;
            this.t = new double[nr+1, ns+1];
            this.v = new double[nr + 1, ns + 1];
            this.m = new double[nr + 1, ns + 1];
            this.tubeIndex = 1;
        }

		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			if (reader.Name.Equals("tube")) {
				if (reader.HasAttributes)
				{
					// The type is read from the third attribute by position, and only when at
					// least three attributes exist; its fallback is -1 cast to the enum. Without
					// this attribute, the tube keeps the Unknown type set by clear.
					if (reader.AttributeCount > 2)
					{
						tb.setTubeEndHeaderType((HXTubeEndHeaderType) Defaults.get(reader.GetAttribute(2), -1));
					}
				}
				//
				// The tube builder was created with this builder as its parent
				// so it can report finished tubes back
				//
				return this.tb;
			} else {
				return null;
			}
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		/// <summary>
		/// Called by TubeBuilder on each closing tube tag. It copies the tube's data out and then
		/// clears the builder for the next tube.
		/// </summary>
		public void finishTube()
		{
			// The tube number read from the file selects the array row, so tube order in the file
			// does not matter. Example: tube 2 with three segments fills t[2,1], t[2,2] and t[2,3]
			// from list indices 0 to 2.
			int tubeNr = this.tb.getTubeNumber();
            // 
            // Plug if needed
            //
            if (tb.getTubeEndHeaderType() == HXTubeEndHeaderType.PluggedUnused)
            {
                jtaData.PlugTube(tubeNr, true);
            }
			//
			// Segment ID's go by 1 thru ns
			//
			for (int k = 0; k < this.tb.getTemperatures().Count; k++) {
				//
				//  tb.getTemperatures() is 0 indexed
				//
				this.t[tubeNr, k + 1] = (double) this.tb.getTemperatures()[k];
				// The three lists have equal length because finishSegment appends to all of them
				// at once, so k is valid in each.
				this.v[tubeNr, k + 1] = (double) this.tb.getVelocities()[k];
				this.m[tubeNr, k + 1] = (double) this.tb.getMoistures()[k];
			}

            //Hook up the tubes link by link
            for (int i = 0; i < tb.getBackConnections().Count; i++)
            {
                // Each back connection becomes a ScreenBack link from this tube to the listed
                // tube; the front connections below become ScreenFront links.
                jtaData.ConnectTubes(tubeNr, (int)tb.getBackConnections()[i], TubeConnectionType.ScreenBack);
            }
            for (int i = 0; i < tb.getFrontConnections().Count; i++)
            {
                jtaData.ConnectTubes(tubeNr, (int)tb.getFrontConnections()[i], TubeConnectionType.ScreenFront);
            }
            //End of the hookups
			this.tubeIndex++;
			// Clearing here, rather than when a tube starts, keeps the type that StartElement set
			// just before handing the builder out.
			this.tb.clear();
		}
		
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("tubeinformation")) {
                // The arrays are passed once, after all tubes have been stored.
                this.data.SetAirSideData(t, v, m);
				return false;
			} else {
				Console.WriteLine("TubeInformationBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
	}
	
	/// <summary>
	/// Fills the JTA table of HXTubeConnections from jta elements, using the first two attributes
	/// of a started element as the junction and tube indices.
	/// </summary>
	internal class JunctionsBuilder: Builder
	{
		private string currentName;
		private string currentValue;
        private int currentJunction;
        private int currentTube;
        private HXTubeConnections data;
        public void setData(HXTubeConnections d)
        {
            this.data = d;
        }
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
            // Any started element that has attributes updates the indices, read by position with 0
            // as the fallback. The value written at the closing jta tag therefore goes to the cell
            // named by the most recent element that had attributes.
            if (reader.HasAttributes)
            {
                this.currentJunction = Defaults.get(reader.GetAttribute(0), 0);
                this.currentTube = Defaults.get(reader.GetAttribute(1), 0);
            }
			return null;
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("junctions")) {
				// The reference is dropped on the closing tag, so setData must be called again
				// before the builder is reused.
				data = null;
				return false;
			} else if (reader.Name.Equals("jta")) {
                // Example: attributes 3 and 5 with text 12 store 12 in JTA[3,5].
                this.data.JTA[this.currentJunction, this.currentTube] = Defaults.get(this.currentValue, 0);
			} else {
				Console.WriteLine("JunctionsBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
		
	}
	
	/// <summary>
	/// Adds one new HXStream per outletstream element and points the shared StreamPropertiesBuilder
	/// at it, telling that builder to end on outletstream.
	/// </summary>
	internal class OutletStreamsBuilder: Builder
	{
		private string currentName;
		private string currentValue;
        private StreamPropertiesBuilder spb;
        private HXStreams data;
        public OutletStreamsBuilder()
            : base()
        {
            this.spb = new StreamPropertiesBuilder();
        }
        public void setData(HXStreams d)
        {
            this.data = d;
        }
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			if (reader.Name.Equals("outletstream")) {
				this.spb.setElementAs("outletstream");
                // The stream is added before it is filled, so the collection holds it even if no
                // properties follow.
                HXStream stream = new HXStream();
                this.data.Add(stream);
                this.spb.setData(stream);
                return spb;
			} else {
				return null;
			}
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("outletstreams")) {
				return false;
			} else {
				Console.WriteLine("OutletStreamsBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
		
	}
	
	/// <summary>
	/// Works like the outlet builder but for inletstream elements, with its own
	/// StreamPropertiesBuilder instance.
	/// </summary>
	internal class InletStreamsBuilder: Builder
	{
		private string currentName;
		private string currentValue;
		private HXStreams data;
        private StreamPropertiesBuilder spb;
        public InletStreamsBuilder()
            : base()
        {
            this.spb = new StreamPropertiesBuilder();
        }
        public void setData(HXStreams d)
        {
            this.data = d;
        }
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			if (reader.Name.Equals("inletstream")) {
				this.spb.setElementAs("inletstream");
                HXStream stream = new HXStream();
				this.data.Add(stream);
				// setData(HXStream) also clears any header target left on the builder.
				this.spb.setData(stream);
				return spb;
			} else {
				return null;
			}
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("inletstreams")) {
				return false;
			} else {
				Console.WriteLine("InletStreamsBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
		
	}
	
	/// <summary>
	/// Fills HXLibraryPaths from leaf elements. Apart from the section's closing tag, it matches on
	/// the most recently started element name rather than the closing tag's name.
	/// </summary>
	internal class LibraryPathBuilder: Builder
	{
		private string currentName;
		private string currentValue;
		private HXLibraryPaths data;
        /// <summary>
        /// Seeds these paths with empty strings before parsing, so elements missing from the file
        /// leave an empty string.
        /// </summary>
        public void setData(HXLibraryPaths d)
        {
            this.data = d;
            this.data.AirDPCorrelationLibraryPath = "";
            this.data.AirHTCCorrelationLibraryPath = "";
            this.data.AirPropertyLibraryPath = "";
            this.data.AirPropertyLibraryPath = "";
            this.data.AmmoniaWaterPath = "";
            this.data.FinLibraryPath = "";
            this.data.PropertyLibraryDataPath = "";
            this.data.PropertyLibraryPath = "";
            this.data.RefrigerantDPCorrelationLibraryPath = "";
            this.data.RefrigerantPropertyLibraryPath = "";
            this.data.AirBendDPCorrelationLibraryPath = "";
            this.data.RefrigerantBendDPCorrelationLibraryPath = "";
        }
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			return null;
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		/// <summary>
		/// A path element with no text leaves currentValue null from StartElement, so that path
		/// becomes null rather than the empty default.
		/// </summary>
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("librarypaths")) {
				// Dropped on the closing tag; setData is needed again before reuse.
				data = null;
				return false;
			} else if (this.currentName.Equals("airpropslibpath")) {
				this.data.AirPropertyLibraryPath = this.currentValue;
			} else if (this.currentName.Equals("ammoniawaterpath")) {
				this.data.AmmoniaWaterPath = this.currentValue;
			} else if (this.currentName.Equals("airdpcorrlibpath"))
			{
				this.data.AirDPCorrelationLibraryPath = this.currentValue;
            }
            else if (this.currentName.Equals("airhtccorrlibpath"))
            {
				this.data.AirHTCCorrelationLibraryPath = this.currentValue;
			} else if (this.currentName.Equals("refdpcorrlibpath")) {
				this.data.RefrigerantDPCorrelationLibraryPath = this.currentValue;
			} else if (this.currentName.Equals("refhtccorrlibpath")) {
				this.data.RefrigerantHTCCorrelationLibraryPath = this.currentValue;
			} else if (this.currentName.Equals("finlibpath")) {
				this.data.FinLibraryPath = this.currentValue;
			} else if (this.currentName.Equals("refproppath")) {
				this.data.RefrigerantPropertyLibraryPath = this.currentValue;
			} else if (this.currentName.Equals("airbenddpcorrlibpath")) {
                this.data.AirBendDPCorrelationLibraryPath = this.currentValue;
            } else if (this.currentName.Equals("refbenddpcorrlibpath")) {
                this.data.RefrigerantBendDPCorrelationLibraryPath = this.currentValue;
            } else if (
				this.currentName.Equals("field1string") ||
				this.currentName.Equals("field2string")) {
				//Ignore
			} else {
				Console.WriteLine("LibraryPathBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
		
	}
	
	/// <summary>
	/// Fills HXMaterialData from leaf elements, again matching on the most recently started element
	/// name.
	/// </summary>
	internal class MaterialPropertiesBuilder: Builder
	{
		private string currentName;
		private string currentValue;
		private HXMaterialData data;
        /// <summary>
        /// Writes starting values first, so any of these four elements missing from the file keeps
        /// its starting value. TubesAreRifled keeps whatever the object already holds.
        /// </summary>
        public void setData(HXMaterialData d)
        {
            this.data = d;
            this.data.FinThermalConductivity = 237;
            this.data.TubeSurfaceRoughess = 0;
            this.data.TubeThermalConductivity = 380;
            this.data.FoulingResistance = 0;
        }
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			return null;
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("materialprops")) {
				data = null;
				return false;
			} else if (this.currentName.Equals("finthermalconductivity")) {
				// Each numeric field passes its current value as the fallback; for a field's first
				// occurrence, that is the value written by setData.
				this.data.FinThermalConductivity = Defaults.get(this.currentValue, this.data.FinThermalConductivity);
			} else if (this.currentName.Equals("foulingresistance")) {
				this.data.FoulingResistance = Defaults.get(this.currentValue, this.data.FoulingResistance);
			} else if (this.currentName.Equals("thermalconductivity")) {
				this.data.TubeThermalConductivity = Defaults.get(this.currentValue, this.data.TubeThermalConductivity);
			} else if (this.currentName.Equals("tubesurfaceroughness")) {
				this.data.TubeSurfaceRoughess = Defaults.get(this.currentValue, this.data.TubeSurfaceRoughess);
			} else if (this.currentName.Equals("tubesarerifled")) {
				this.data.TubesAreRifled = Defaults.get(this.currentValue, this.data.TubesAreRifled);
			} else if (
				this.currentName.Equals("field1double") ||
				this.currentName.Equals("field2double") ||
				this.currentName.Equals("field3double") ||
				this.currentName.Equals("field4double")) {
				//Ignore
			} else {
				Console.WriteLine("MaterialPropertiesBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
	}
	
	/// <summary>
	/// Fills HXHTCDPData in four groups of fields: A, RL, RTP and RV. Each field accepts a long and
	/// a short element name, so either spelling in the file sets the same property.
	/// </summary>
	internal class HTCDataBuilder: Builder
	{
		private string currentName;
		private string currentValue;
		private HXHTCDPData data;
        /// <summary>
        /// Resets every field of the four groups to zero or empty before parsing, so values from an
        /// earlier use of the same object do not survive.
        /// </summary>
        public void setData(HXHTCDPData d)
        {
            this.data = d;
            this.data.ACorrelationType = (HXCorrelationTypes) 0;
            this.data.ACorrelation = 0;
            this.data.AValue = 0;
            this.data.AFactor = 0;
            this.data.ACorrelationString = "";
            this.data.AirLibraryPath = "";
            this.data.RefrigerantLibraryPath = "";
            
            this.data.RLCorrelationType = (HXCorrelationTypes) 0;
            this.data.RLCorrelation = 0;
            this.data.RLValue = 0;
            this.data.RLFactor = 0;
            this.data.RLCorrelationString = "";
            
            this.data.RTPCorrelationType = (HXCorrelationTypes) 0;
            this.data.RTPCorrelation = 0;
            this.data.RTPValue = 0;
            this.data.RTPFactor = 0;
            this.data.RTPCorrelationString = "";
            
            this.data.RVCorrelationType = (HXCorrelationTypes) 0;
            this.data.RVCorrelation = 0;
            this.data.RVValue = 0;
            this.data.RVFactor = 0;
            this.data.RVCorrelationString = "";
        }
		
		public override Builder StartElement(XmlReader reader)
		{
			this.currentName = reader.Name;
			this.currentValue = null;
			return null;
		}
		
		public override void ElementValue(XmlReader reader)
		{
			this.currentValue = reader.Value;
		}
		
		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("htcdata")) {
				data = null;
				return false;
			} else if (this.currentName.Equals("airhtccorrelationtype") ||
                       this.currentName.Equals("acorrelationtype")) {
				// Correlation types are stored by numeric value and cast to HXCorrelationTypes,
				// with the present type as the fallback.
				this.data.ACorrelationType = (HXCorrelationTypes)Defaults.get(this.currentValue, (int)this.data.ACorrelationType);
			} else if (this.currentName.Equals("airhtccorrelation") ||
                       this.currentName.Equals("acorrelation")) {
				this.data.ACorrelation = Defaults.get(this.currentValue, this.data.ACorrelation);
			} else if (this.currentName.Equals("airhtcfixedvalue") ||
                       this.currentName.Equals("afixedvalue")) {
				this.data.AValue = Defaults.get(this.currentValue, this.data.AValue);
			} else if (this.currentName.Equals("airhtcfactor") ||
                       this.currentName.Equals("afactor")) {
				this.data.AFactor = Defaults.get(this.currentValue, this.data.AFactor);
			} else if (this.currentName.Equals("airhtccorrelationstring") ||
                       this.currentName.Equals("acorrelationstring")) {
				// String fields take the text as it is, which is null for an element with no text.
				this.data.ACorrelationString = this.currentValue;
			} else if (this.currentName.Equals("airhtccorrelationlibpath") ||
                       this.currentName.Equals("alibrarypath")) {
				this.data.AirLibraryPath = this.currentValue;
			} else if (this.currentName.Equals("refhtccorrelationlibpath") ||
                       this.currentName.Equals("rlibrarypath")) {
				this.data.RefrigerantLibraryPath = this.currentValue;
			
            } else if (this.currentName.Equals("refhtcliquidcorrelationtype") ||
                       this.currentName.Equals("rlcorrelationtype")) {
				this.data.RLCorrelationType = (HXCorrelationTypes)Defaults.get(this.currentValue, (int)this.data.RLCorrelationType);
			} else if (this.currentName.Equals("refhtcliquidcorrelation") ||
                       this.currentName.Equals("rlcorrelation")) {
				this.data.RLCorrelation = Defaults.get(this.currentValue, this.data.RLCorrelation);
			} else if (this.currentName.Equals("refhtcliquidfixedvalue") ||
                       this.currentName.Equals("rlfixedvalue"))
            {
				this.data.RLValue = Defaults.get(this.currentValue, this.data.RLValue);
			} else if (this.currentName.Equals("refhtcliquidfactor") ||
                       this.currentName.Equals("rlfactor"))
            {
				this.data.RLFactor = Defaults.get(this.currentValue, this.data.RLFactor);
			} else if (this.currentName.Equals("refhtcliquidcorrelationstring") ||
                       this.currentName.Equals("rlcorrelationstring"))
            {
				this.data.RLCorrelationString = this.currentValue;
			
            } else if (this.currentName.Equals("refhtctwophasecorrelationtype") ||
                       this.currentName.Equals("rtpcorrelationtype")) {
				this.data.RTPCorrelationType = (HXCorrelationTypes)Defaults.get(this.currentValue, (int)this.data.RTPCorrelationType);
			} else if (this.currentName.Equals("refhtctwophasecorrealtion") ||
                       this.currentName.Equals("rtpcorrelation")) {
				this.data.RTPCorrelation = Defaults.get(this.currentValue, this.data.RTPCorrelation);
			} else if (this.currentName.Equals("refhtctwophasefixedvalue") ||
                       this.currentName.Equals("rtpfixedvalue"))
            {
				this.data.RTPValue = Defaults.get(this.currentValue, this.data.RTPValue);
			} else if (this.currentName.Equals("refhtctwophasefactor") ||
                       this.currentName.Equals("rtpfactor"))
            {
				this.data.RTPFactor = Defaults.get(this.currentValue, this.data.RTPFactor);
			} else if (this.currentName.Equals("refhtctwophasecorrelationstring") ||
                       this.currentName.Equals("rtpcorrelationstring"))
            {
				this.data.RTPCorrelationString = this.currentValue;
			
            } else if (this.currentName.Equals("refhtcvaporcorrelationtype") ||
                       this.currentName.Equals("rvcorrelationtype")) {
				this.data.RVCorrelationType = (HXCorrelationTypes)Defaults.get(this.currentValue, (int)this.data.RVCorrelationType);
			} else if (this.currentName.Equals("refhtcvaporcorrelation") ||
                       this.currentName.Equals("rvcorrelation")) {
				this.data.RVCorrelation = Defaults.get(this.currentValue, this.data.RVCorrelation);
			} else if (this.currentName.Equals("refhtcvaporfixedvalue") ||
                       this.currentName.Equals("rvfixedvalue")) {
				this.data.RVValue = Defaults.get(this.currentValue, this.data.RVValue);
			} else if (this.currentName.Equals("refhtcvaporfactor") ||
                       this.currentName.Equals("rvfactor")) {
				this.data.RVFactor = Defaults.get(this.currentValue, this.data.RVFactor);
			} else if (this.currentName.Equals("refhtcvaporcorrelationstring") ||
                       this.currentName.Equals("rvcorrelationstring")) {
				this.data.RVCorrelationString = this.currentValue;
			
			} else {
				Console.WriteLine("HTCDataBuilder: Unknown Element: " + this.currentName);
			}
			return true;
		}
		
	}
}
