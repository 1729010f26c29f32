/*
 * Describes one tube end: its tube number, bank, header number, flow direction, end type,
 * connecting tube length and inner diameter, and the fluid state at that point. Clone gives the
 * copy its own HXStreamState, so changing the copy's state does not touch the original.
 */
using System;


namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// Defines the state of fluid entering or leaving tubes.
	/// </summary>
	[Serializable, System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXStream : ICloneable
	{

		private int mTubeNumber;
		
		/// <summary>
		/// Created for each instance, so StreamState is not null unless the setter is given null.
		/// </summary>
		private HXStreamState mStreamState=new HXStreamState();
		private HXTubeDirection mDirection;
		/// <summary>
		/// Until set, a stream counts as an Intermediate end.
		/// </summary>
		private HXTubeEndHeaderType mEndType=HXTubeEndHeaderType.Intermediate;
		
		private int mHeaderNumber;
		private int mBankNumber;
		protected double mConnectingTubeLength;
		protected double mConnectingTubeID;

		public HXStream()
		{
		}

		public HXStream(int tubeNumber)
		{
			mTubeNumber=tubeNumber;
		}

		public int BankNumber
		{
			set {mBankNumber=value;}
			get {return mBankNumber;}
		}
		public int HeaderNumber
		{
			set{mHeaderNumber=value;}
			get{return mHeaderNumber;}
		}
		public HXTubeDirection Direction
		{
			set{mDirection=value;}
			get{return mDirection;}
		}


		public double ConnectingTubeLength
		{
			set{mConnectingTubeLength=value;}
			get{return mConnectingTubeLength;}
		}
		public double ConnectingTubeID
		{
			set{mConnectingTubeID=value;}
			get{return mConnectingTubeID;}
		}

		public HXStreamState StreamState
		{
			set{mStreamState=value;}
			get{return mStreamState;}
		}


		public HXTubeEndHeaderType TubeEndType
		{
			set{mEndType=value;}
			get{return mEndType;}
		}

		public int TubeNumber
		{
			set{mTubeNumber=value;}
			get{return mTubeNumber;}
		}

		#region "Inherited methods"
		/// <summary>
		/// Numbers, enums and lengths are copied by value; StreamState is cloned, giving the copy
		/// its own state object.
		/// </summary>
		public Object Clone()
		{
			return (Object) new HXStream(){BankNumber=BankNumber,Direction=Direction,HeaderNumber=HeaderNumber,TubeEndType=TubeEndType,TubeNumber=TubeNumber,ConnectingTubeID=ConnectingTubeID,ConnectingTubeLength=ConnectingTubeLength,StreamState=(HXStreamState) StreamState.Clone()};
		}
		#endregion
	}
}
