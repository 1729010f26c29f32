namespace MELTEREN.FenreRix.NLSolvers
{
	/// <summary>
	/// The parameters of a nonlinear fit: an initial guess for each and whether the solver varies it.
	/// An inactive parameter keeps its guess; the solver sees only the active ones, in parameter order.
	/// </summary>
	public class NLParameterCollection
	{
		private double[] mGuesses;
		private bool[] mParameterStates;

		/// <summary>
		/// Creates the collection with every parameter active.
		/// </summary>
		/// <param name="guesses">the initial guess of each parameter</param>
		public NLParameterCollection(double[] guesses)
		{
			mGuesses = (double[])guesses.Clone();
			mParameterStates = new bool[guesses.Length];
			for (int i = 0; i < mParameterStates.Length; i++)
				mParameterStates[i] = true;
		}

		/// <summary>
		/// The initial guess of each parameter.
		/// </summary>
		public double[] Guesses
		{
			get { return mGuesses; }
		}

		/// <summary>
		/// True for each parameter the solver varies.
		/// </summary>
		public bool[] ParameterStates
		{
			get { return mParameterStates; }
		}

		/// <summary>
		/// The number of parameters the solver varies.
		/// </summary>
		public int NActiveParameters
		{
			get
			{
				int n = 0;
				for (int i = 0; i < mParameterStates.Length; i++)
					if (mParameterStates[i])
						n++;
				return n;
			}
		}

		/// <summary>
		/// The guesses of the active parameters, in parameter order.
		/// </summary>
		public double[] ActiveParameterGuesses
		{
			get
			{
				double[] result = new double[NActiveParameters];
				int n = 0;
				for (int i = 0; i < mParameterStates.Length; i++)
					if (mParameterStates[i])
						result[n++] = mGuesses[i];
				return result;
			}
		}
	}
}
