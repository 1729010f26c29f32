using System;
using System.Runtime;

namespace MELTEREN.FenreRix
{
	/// <summary>
	/// Vector class.
	/// </summary>
	public  class Vector {

		/// <summary>
		/// Backing array. It may be null (parameterless constructor) or shared with a caller
		/// (SetFrom, GetData), and most members treat null as a vector of length 0.
		/// </summary>
		protected double [] data;


		/// <summary>
		/// Deep copy. A null source or a source with null data gives an empty array, not null.
		/// </summary>
		public Vector(Vector other) {
				if (other == null) {
					data = new double [0];
				}
				else {
					double [] od = other.data;
					if (od != null) {
						data = (double [])od.Clone();
					}
					else {
						data = new double [0];
					}
				}
			}

			/// <summary>
			/// Leaves data null, so the vector has length 0 until SetFrom or Append gives it
			/// storage.
			/// </summary>
			public Vector () {
				data = null;
			}

			/// <summary>
			/// Converts each int to double, so {1, 2} becomes [1.0, 2.0]. A null array throws.
			/// </summary>
			public Vector (int [] d) {
				int I;

				int _SeqStraight26_ = d.GetUpperBound (0) + 1;
				double [] tmp8;

				tmp8 = new double [_SeqStraight26_];data = tmp8;

				for (I = 0; I < _SeqStraight26_; I++) {
					tmp8 [I] = (double)(d [I]);
				}
			}

			public Vector (double [] d) {
				data = (double [])d.Clone ();
			}

			/// <summary>
			/// Takes only column 0 of a 2-D array. For example, {{1,2},{3,4}} gives [1, 3].
			/// </summary>
			public Vector (double [,] d) {
				int i;

				int _SeqStraight27_ = d.GetUpperBound (0) + 1;
				double [] tmp9;

				tmp9 = new double [_SeqStraight27_];data = tmp9;


				for (i = 0; i < _SeqStraight27_; i++) {					
					data [i] = d [i, 0];
				}
			}

			public Vector (int rows, double defaultValue) {
				int i;

				int _SeqStraight28_ = rows;
				double [] tmp10 = new double [_SeqStraight28_];
				data = tmp10;

				for (i = 0; i < _SeqStraight28_; i++) {
					tmp10 [i] = defaultValue;
				}
			}

			public Vector (int rows) {
				{double [] tmp11 = new double [rows];data = tmp11;}
			}

			/// <summary>
			/// Get element.
			/// </summary>
			/// <param name="r">element index</param>
			/// <returns>element</returns>
			public double Get (int r) {
				return data [r];
			}

			/// <summary>
			/// One-based read: Get1(1) returns data[0]. Passing 0 throws.
			/// </summary>
			public double Get1 (int r) {
				return data [r - 1];
			}
			/// <summary>
			/// Out-of-range writes with r at or above the length are ignored silently. A negative r
			/// still throws.
			/// </summary>
			public void Set (int r, double v) {
				if (data != null && (r < (data.GetUpperBound (0) + 1))) {
					data [r] = v;
				}

			}

			/// <summary>
			/// Set element. Indexes are 1 base. That is first element has index 1!
			/// </summary>
			/// <param name="r">element index</param>
			/// <param name="v">element value</param>
			public void Set1 (int r, double v) {
				// No bounds check here, so r outside 1..length throws.
				if (data != null) {
					data [r - 1] = v;
				}
			}

			/// <summary>
			/// Set vector from existing vector. Reference copies can lead to strange results. Caution!
			/// </summary>
			/// <param name="d">array to use as the vector data</param>
			/// <remarks>Does not copy the data! Either use GetData or Matrix constructors!</remarks>
			///
			public void SetFrom (double [] d) {
				// Stores the caller's array by reference, so later writes through either side are
				// seen by both.
				data = d;
			}

			/// <summary>
			/// Get double array with numbers in vector.
			/// </summary>
			/// <returns>Vector</returns>
			/// <remarks>Does not copy the data! Either use GetData or Matrix constructors!</remarks>
			/// 
			public double [] GetData () {
				// Returns the live array, which may be null. Writes to it change this vector.
				return data;
			}

			/// <summary>
			/// Get number of the rows in vector.
			/// </summary>
			/// <returns>Number of rows in vector.</returns>
			public int GetRowCount () {
				if (data == null) {
					return 0;
				}
				return data.GetUpperBound (0) + 1;
			}

			/// <summary>
			/// Get number of columns in vector. By definition it is 1.
			/// </summary>
			/// <returns>1 for a non-empty vector, otherwise 0</returns>
			public int GetColumnCount () {
				if (data == null) {
					return 0;
				}
				// Returns 1 for any non-empty vector and 0 for an empty or null one.
				return (data.GetUpperBound (0) + 1) > 0 ? 1 : 0;
			}

			/// <summary>
			/// The result length follows this vector. Any missing element of other counts as 0, and
			/// extra elements of other are dropped. For example, [1,2,3] + [10] gives [11,2,3]. A
			/// null other throws.
			/// </summary>
			public Vector Plus (Vector other) {
				int i;
			
				int _Blockexpr43_;
				int _SeqStraight29_;
			
				if (data == null) {
					_Blockexpr43_ = 0;
				} else {
					_Blockexpr43_ = (data.GetUpperBound (0) + 1);
				}
			
				_SeqStraight29_ = _Blockexpr43_;
			
				double [] tmp12;
			
				tmp12 = new double [_SeqStraight29_];
			
			
				double [] _data_ = tmp12;
			
				for (i = 0;  ; i++) {
					int _Blockexpr47_;
					int _SeqStraight30_;
				
					if (data == null) {
						_Blockexpr47_ = 0;
					} else {
						_Blockexpr47_ = (data.GetUpperBound (0) + 1);
					}
				
					_SeqStraight30_ = _Blockexpr47_;
				
					if (i >= _SeqStraight30_) {
						break;
					}

					double value = 0.0;
				
					if (data != null) {
						int _Blockexpr49_;
						int _SeqStraight31_;
					
						if (data == null) {
							_Blockexpr49_ = 0;
						} else {
							_Blockexpr49_ = (data.GetUpperBound (0) + 1);
						}
					
						_SeqStraight31_ = _Blockexpr49_;
					
						if (i < _SeqStraight31_) {
							value = data [i];
						}

					}
				
					double value1 = 0.0;
				
					if (other.data != null) {
						int _Blockexpr51_;
						int _SeqStraight32_;
					
						if (other.data == null) {
							_Blockexpr51_ = 0;
						} else {
							_Blockexpr51_ = (other.data.GetUpperBound (0) + 1);
						}
					
						_SeqStraight32_ = _Blockexpr51_;
					
						if (i < _SeqStraight32_) {
							value1 = other.data [i];
						}

					}
				
					_data_ [i] = value1 + value;

				}

				return new Vector (_data_);
			}
		
			public Vector Minus (Vector other) {
				// An empty or null left side returns -other, and an empty right side returns a
				// copy of this. Otherwise both must have at least this vector's length, or the
				// loop throws.
				if (data == null || (data.GetUpperBound (0) + 1) == 0) {
					return other.Times (-1.0);
				}
			
				if (other.data == null || (other.data.GetUpperBound (0) + 1) == 0) {
					return new Vector (this);
				}
			
				int i;
			
				int _Blockexpr53_;
				int _SeqStraight33_;
			
				if (data == null) {
					_Blockexpr53_ = 0;
				} else {
					_Blockexpr53_ = (data.GetUpperBound (0) + 1);
				}
			

				_SeqStraight33_ = _Blockexpr53_;
			
				double [] tmp13;
			
				tmp13 = new double [_SeqStraight33_];
			
			
				double [] _data_ = tmp13;

				for (i = 0; ; i++) {
					int _Blockexpr56_;
					int _SeqStraight34_;
				
					if (data == null) {
						_Blockexpr56_ = 0;
					} else {
						_Blockexpr56_ = (data.GetUpperBound (0) + 1);
					}
				
					_SeqStraight34_ = _Blockexpr56_;
				
					if (i >= _SeqStraight34_) {
						break;
					}
				
					_data_ [i] = data [i] - other.data [i];
				}

				return new Vector (_data_);
			}

			/// <summary>
			/// Multiplies vector by scalar.
			/// </summary>
			/// <param name="v">scalar to multiply the vector by</param>
			/// <returns>resulting vector</returns>
			public Vector Times (double v) {
				int i;
			
				int _Blockexpr59_;
				int _SeqStraight35_;
			
				if (data == null) {
					_Blockexpr59_ = 0;
				} else {
					_Blockexpr59_ = (data.GetUpperBound (0) + 1);
				}
			
				_SeqStraight35_ = _Blockexpr59_;
			
				double [] tmp14;
			
				tmp14 = new double [_SeqStraight35_];
			
			
				double [] _data_ = tmp14;

				for (i = 0; ; i++) {
					int _Blockexpr62_;
					int _SeqStraight36_;
				
					if (data == null) {
						_Blockexpr62_ = 0;
					} else {
						_Blockexpr62_ = (data.GetUpperBound (0) + 1);
					}
				
					_SeqStraight36_ = _Blockexpr62_;
				
					if (i >= _SeqStraight36_) {
						break;
					}
					_data_ [i] = data [i] * v;
				}

				return new Vector (_data_);
			}

			/// <summary>
			/// Divides the vector contents by the given scalar.
			/// </summary>
			/// <param name="v">scalar to divide by</param>
			/// <returns>resulting vector</returns>
			/// <remarks>Does not modify the underlying object! To get in place division use DivideInPlace(v)</remarks>
			public Vector DivideBy (double v) {
				int i;
			
				int _Blockexpr65_;
				int _SeqStraight37_;
			
				if (data == null) {
					_Blockexpr65_ = 0;
				} else {
					_Blockexpr65_ = (data.GetUpperBound (0) + 1);
				}
			
				_SeqStraight37_ = _Blockexpr65_;
			
				double [] tmp15;
			
				tmp15 = new double [_SeqStraight37_];
			
			
				double [] _data_ = tmp15;

				for (i = 0; ; i++) {
					int _Blockexpr68_;
					int _SeqStraight38_;
				
					if (data == null) {
						_Blockexpr68_ = 0;
					} else {
						_Blockexpr68_ = (data.GetUpperBound (0) + 1);
					}
				
					_SeqStraight38_ = _Blockexpr68_;
				
					if (i >= _SeqStraight38_) {
						break;
					}
					_data_ [i] = data [i] / v;
				}

				return new Vector (_data_);
			}

			/// <summary>
			/// Divides the vector contents by the given scalar. Modifies the underlying vector.
			/// </summary>
			/// <param name="v">scalar to divide by</param>
			public void DivideInPlace (double v) {
				// Works in place, so every holder of the array from GetData or SetFrom sees the
				// change.
				for (int i = 0; ; i++) {
					int _Blockexpr71_;
					int _SeqStraight39_;
				
					if (data == null) {
						_Blockexpr71_ = 0;
					} else {
						_Blockexpr71_ = (data.GetUpperBound (0) + 1);
					}
				
					_SeqStraight39_ = _Blockexpr71_;
				
					if (i >= _SeqStraight39_) {
						break;
					}
				
					if (data != null) {
						if (i <= data.GetUpperBound (0)) {
							data [i] = data [i] / v;
						}
					}
				}
			}

			/// <summary>
			/// Multiplies the vector contents by the given scalar. Destructive. Modifies the underlying vector.
			/// </summary>
			/// <param name="v">scalar to multiply the vector contents by</param>
			public void TimesInPlace (double v) {
				for (int i = 0; ; i++) {
					int _Blockexpr74_;
					int _SeqStraight40_;
				
					if (data == null) {
						_Blockexpr74_ = 0;
					} else {
						_Blockexpr74_ = (data.GetUpperBound (0) + 1);
					}
				
					_SeqStraight40_ = _Blockexpr74_;
				
					if (i >= _SeqStraight40_) {
						break;
					}
					if (data != null) {
						if (i <= data.GetUpperBound (0)) {
							data [i] = data [i] * v;
						}
					}
				}
			}

			/// <summary>
			/// Add given number to the end of this vector.
			/// </summary>
			/// <param name="v">number to append</param>
			public void Append (double v) {
				int i;
				double [] result;
				int newRows;
				int existingRows;			

				int _Blockexpr77_;
				int _SeqStraight41_;
			

				if (data == null) {
					_Blockexpr77_ = 0;
				} else {
					_Blockexpr77_ = (data.GetUpperBound (0) + 1);
				}
			

				_SeqStraight41_ = _Blockexpr77_;
			

				// The array is always rebuilt with one extra slot, so each Append costs O(n). On a
				// null vector the result is [v].
				newRows = _SeqStraight41_ + 1;
			
				existingRows = (data == null) ? 0 : ((data.GetUpperBound (0) + 1));
			
			
				double [] tmp16;
			
				tmp16 = new double [newRows];
			

				result = tmp16;
			
				int _SeqStraight42_ = newRows;
			
				for (i = 0;  ; i++) {
					if (i < existingRows) {
						result [i] = data [i];
					} else {
						result [i] = v;
					}
					if (i >= (_SeqStraight42_ - 1)) {
						break;
					}
				}

				data = result;
			}
			/// <summary>
			/// Add given array to the end of this vector.
			/// </summary>
			/// <param name="other">array to append</param>
			public void Append (double [] other) {
				// A null or empty array leaves data unchanged, even when data is null.
				if (other != null && (other.GetUpperBound (0) + 1) != 0) {
					int i;
					double [] result;
					int newRows;
					int existingRows;
					int j;

					int _Blockexpr88_;
					int _SeqStraight45_;
			

					if (data == null) {
						_Blockexpr88_ = 0;
					} else {
						_Blockexpr88_ = (data.GetUpperBound (0) + 1);
					}
			

					_SeqStraight45_ = (_Blockexpr88_ + (other.GetUpperBound (0) + 1));
			

					newRows = _SeqStraight45_;
			
					existingRows = (data == null) ? 0 : ((data.GetUpperBound (0) + 1));
			
			
					double [] tmp22;
			
					tmp22 = new double [newRows];
			

					result = tmp22;
			
					int _SeqStraight46_ = newRows;
			
					// j starts at -existingRows, so it reaches 0 exactly when i moves past the old
					// data. For example, with 2 existing rows, i = 2 reads other[0].
					for (i = 0, j = 0 - existingRows;  ; i++, j++) {
						if (i < existingRows) {
							result [i] = data [i];
						} else {
							result [i] = other [j];
						}
						if (i >= (_SeqStraight46_ - 1)) {
							break;
						}
					}
					data = result;
				}
			}

			/// <summary>
			/// Append given vector to the existing vector.
			/// </summary>
			/// <param name="other">vector to append to this one</param>
			public void Append (Vector other) {
				int i, j;
				double [] result;
				int newRows;
				int existingRows;

				int _Blockexpr99_;
				double [] _data_;
				int _Blockexpr100_;
				int _SeqStraight49_;
			

				if (data == null) {
					_Blockexpr99_ = 0;
				} else {
					_Blockexpr99_ = (data.GetUpperBound (0) + 1);
				}
			

				_data_ = other.data;
			
				if (_data_ == null) {
					_Blockexpr100_ = 0;
				} else {
					_Blockexpr100_ = (_data_.GetUpperBound (0) + 1);
				}
			

				_SeqStraight49_ = (_Blockexpr100_ + _Blockexpr99_);
			

				newRows = _SeqStraight49_;
			
				existingRows = (data == null) ? 0 : ((data.GetUpperBound (0) + 1));
			
			
				double [] tmp28;
			
				tmp28 = new double [newRows];
			

				result = tmp28;
			
				int _SeqStraight50_ = newRows;
			
				// Skipped when both sides are empty, and data then becomes a zero-length array
				// rather than null. A null other throws when its data is read.
				if (0 < _SeqStraight50_) {
					for (i = 0, j = 0 - existingRows;  ; i++, j++) {
						if (i < existingRows) {
							result [i] = data [i];
						} else {
							result [i] = other.data [j];
						}
						if (i >= (_SeqStraight50_ - 1)) {
							break;
						}
					}
				}

				data = result;
			}

			/// <summary>
			/// Get maximum element over a given range of indexes.
			/// </summary>
			/// <param name="min">start index</param>
			/// <param name="max">end index (exclusive)</param>
			/// <returns>the maximum element</returns>
			public double MaxElement (int min, int max) {
				int i, index;
			

				index = min;

				double [] _Blockexpr107_ = data;
			
				if (_Blockexpr107_ != null) {
					// Scans [min, max) and starts from data[min]. When max <= min+1 it returns
					// data[min] without comparing. Indexes are not clamped.
					for (i = (min + 1); i < max; i++) {
						if (_Blockexpr107_ [i] > _Blockexpr107_ [index]) {
							index = i;
						}
					}
					return _Blockexpr107_ [index];

				}
			
				return 0.0;
			}

			/// <summary>
			/// Get maximum element
			/// </summary>
			/// <returns>the maximum element</returns>
			public double MaxElement () {
				int i, index = 0;


				double [] _Blockexpr111_;
				int _Blockexpr112_;
			

				// An empty or null vector returns 0.0, which is indistinguishable from a real
				// maximum of 0.
				if (data != null && ((data.GetUpperBound (0) + 1) > 0)) {
					for (i = 1;  ;  ++i) {
					
						_Blockexpr111_ = data;
					
						if (_Blockexpr111_ == null) {
							_Blockexpr112_ = 0;
						} else {
							_Blockexpr112_ = (_Blockexpr111_.GetUpperBound (0) + 1);
						}
					
						if ((i < _Blockexpr112_)) {
						
							_Blockexpr111_ = data;
						
							if (_Blockexpr111_ [i] > _Blockexpr111_ [index]) {
								index = i;
							}
						} else {
							break;
						}
					}

					return data [index];

				}
			
				return 0.0;
			}

			/// <summary>
			/// GetMaxAbsElement.
			/// </summary>
			/// <returns>the element with the largest absolute value</returns>
			public double MaxAbsElement () {
				// Returns the signed element, not its absolute value. For example, [3, -5] gives
				// -5. On a tie the earlier index wins.
				int index = 0;
			

				if (data != null) {
					int _Blockexpr115_ = (data.GetUpperBound (0) + 1);
				
					if (_Blockexpr115_ > 0) {
						int j = 0;
					
						for (j = 1;  ;  ++j) {
							int _Blockexpr116_;
						
							if (data == null) {
								_Blockexpr116_ = 0;
							} else {
								_Blockexpr116_ = (data.GetUpperBound (0) + 1);
							}
						
							if (j < _Blockexpr116_) {
							
								if (System.Math.Abs (data [j]) > System.Math.Abs (data [index])) {
									index = j;
								}
							} else {
								break;
							}
						}
					
						return data [index];
					}
				}
			
				return 0.0;
			}

			/// <summary>
			/// Get minimum element
			/// </summary>
			/// <returns>the minimum element</returns>
			public double MinElement () {
				int i, index = 0;

				double [] _Blockexpr118_;
			

				// An empty or null vector returns 0.0.
				if (data != null && ((data.GetUpperBound (0) + 1) > 0)) {
					for (i = 1;  ;  ++i) {
						int _Blockexpr119_;
					
						if (data == null) {
							_Blockexpr119_ = 0;
						} else {
							_Blockexpr119_ = (data.GetUpperBound (0) + 1);
						}
					
						if (i < _Blockexpr119_) {
						
							_Blockexpr118_ = data;
						
							if (_Blockexpr118_ [i] < _Blockexpr118_ [index]) {
								index = i;
							}
						} else {
							break;
						}
					}
				
					return data [index];
				}
			
				return 0.0;
			}

			/// <summary>
			/// Get the index of the minimum element
			/// </summary>
			/// <returns>the index of minimum element</returns>
			public int MinElementIndex () {
				// Returns 0 for a null or empty vector as well as when the minimum is at index 0.
				int i, index = 0;
				if (data != null) {
					for (i = 1;  ;  ++i) {
						int _Blockexpr122_;
					
						if (data == null) {
							_Blockexpr122_ = 0;
						} else {
							_Blockexpr122_ = (data.GetUpperBound (0) + 1);
						}
					
						if (i < _Blockexpr122_) {
						
							double [] _Blockexpr121_ = data;
						
							if (_Blockexpr121_ [i] < _Blockexpr121_ [index]) {
								index = i;
							}
						} else {
							break;
						}
					}
				}
			
				return index;
			}

			/// <summary>
			/// compute the 'outer product' of a vector
			/// </summary>
			/// <param name="other">the second vector</param>
			/// <returns>the outer product matrix</returns>
			public Matrix TimesTransposeOf (Vector other) {
				int i, j;
			
				int _Blockexpr128_;
				double [] _data_;
				int _Blockexpr129_;
			
				if (other.data == null) {
					_Blockexpr129_ = 0;
				} else {
					_Blockexpr129_ = (other.data.GetUpperBound (0) + 1);
				}
			

				_data_ = data;
			
				if (_data_ == null) {
					_Blockexpr128_ = 0;
				} else {
					_Blockexpr128_ = (_data_.GetUpperBound (0) + 1);
				}
			

				// The matrix is len(this) x len(other), and the inner loop runs j up to
				// len(other).
				Matrix result = new Matrix (_Blockexpr128_, _Blockexpr129_);
			
				for (i = 0;  ; i++) {
					int _Blockexpr130_;
				
					if (data == null) {
						_Blockexpr130_ = 0;
					} else {
						_Blockexpr130_ = (data.GetUpperBound (0) + 1);
					}
				
					if (i >= _Blockexpr130_) {
						break;
					}
					for (j = 0;  ; j++) {
						int _Blockexpr131_;
					
						if (other.data == null) {
							_Blockexpr131_ = 0;
						} else {
							_Blockexpr131_ = (other.data.GetUpperBound (0) + 1);
						}
					
						if (j >= _Blockexpr131_) {
							break;
						}
						// Fills row i with other scaled by data[i].
						result.Set (i, j, other.data [j] * data [i]);
					}
				}

				return result;
			}

			/// <summary>
			/// returns Transpose (row) of a vector.
			/// </summary>
			/// <returns>the Transpose of a vector</returns>
			public Matrix Transpose () {
				int i;
			
				int _Blockexpr134_;
			
				Matrix tmp29;
			
				if (data == null) {
					_Blockexpr134_ = 0;
				} else {
					_Blockexpr134_ = (data.GetUpperBound (0) + 1);
				}
			

				tmp29 = new Matrix (1, _Blockexpr134_);
			
				Matrix result = tmp29;
			
				for (i = 0;  ; i++) {
					int _Blockexpr136_;
				
					if (data == null) {
						_Blockexpr136_ = 0;
					} else {
						_Blockexpr136_ = (data.GetUpperBound (0) + 1);
					}
				
					if (i >= _Blockexpr136_) {
						break;
					}
					result.Set (0, i, data [i]);
				}

				return result;
			}

			/// <summary>
			/// Dot product of two vectors
			/// </summary>
			/// <param name="other">the second vector</param>
			/// <returns>the dot product</returns>
			public double Dot (Vector other) {
				int i;
			
				double result = 0.0;
			

				for (i = 0;  ; i++) {
					int _Blockexpr139_;
				
					if (data == null) {
						_Blockexpr139_ = 0;
					} else {
						_Blockexpr139_ = (data.GetUpperBound (0) + 1);
					}
				
					if (i >= _Blockexpr139_) {
						break;
					}
					// Sums over this vector's length. other must be at least as long.
					result = other.data [i] * data [i] + result;
				}

				return result;
			}

			/// <summary>
			/// Do an element by element division of two vectors.
			/// </summary>
			/// <param name="b">the second vector</param>
			/// <returns>the result of element wise division</returns>
			public Vector RDivide (Vector b) {
				int i;

			
				// Divides a copy, so this vector is unchanged. b shorter than this throws.
				// Division by 0 gives infinity or NaN, not an exception.
				Vector result = new Vector (this);
			
				double [] _Blockexpr143_;
			

				_Blockexpr143_ = result.data;
			
				for (i = 0;  ; i++) {
					int _Blockexpr144_;
				
					if (_Blockexpr143_ == null) {
						_Blockexpr144_ = 0;
					} else {
						_Blockexpr144_ = (_Blockexpr143_.GetUpperBound (0) + 1);
					}
				
					if (i >= _Blockexpr144_) {
						break;
					}
					if (_Blockexpr143_ != null) {
						if (i <= _Blockexpr143_.GetUpperBound (0)) {
							_Blockexpr143_ [i] = _Blockexpr143_ [i] / b.data [i];
						}
					}
				}

				return result;
			}

			/// <summary>
			/// Two Norm of the vector.
			/// </summary>
			/// <returns>Two Norm of the vector</returns>
			public double TwoNorm () {
				int i;
			
				double result = 0.0;
			

				for (i = 0;  ; i++) {
					int _Blockexpr147_;
				
					if (data == null) {
						_Blockexpr147_ = 0;
					} else {
						_Blockexpr147_ = (data.GetUpperBound (0) + 1);
					}
				
					if (i >= _Blockexpr147_) {
						break;
					}
					result = System.Math.Pow (data [i], 2.0) + result;
				}

				// Square root of the sum of squares: [3, 4] gives 5.
				return System.Math.Pow (result, 0.5);
			}

			/// <summary>
			/// Return number of nonzero elements.
			/// </summary>
			/// <returns>the number of non-zero elements</returns>
			public int NumberOfNonZeros () {
				int i;

				int result = 0;
			

				for (i = 0;  ; i++) {
					double[]_Blockexpr150_;
					int _Blockexpr151_;
				
					if (data == null) {
						_Blockexpr151_ = 0;
					} else {
						_Blockexpr151_ = (data.GetUpperBound (0) + 1);
					}
				
					if (i >= _Blockexpr151_) {
						break;
					}
					_Blockexpr150_ = data;
				
					// Comparing with NaN using != is always true, so NaN elements are counted as
					// non-zeros.
					if (_Blockexpr150_ [i] != 0.0 && _Blockexpr150_ [i] != System.Double.NaN) {
						result++;
					}
				}

				return result;
			}

			/// <summary>
			/// Choose matrix rows by indexes previously obtained with NumberOfNonzeros.
			/// The function is used in multiple regression model.
			/// </summary>
			/// <param name="v">the vector that we operate on</param>
			/// <returns>the resulting vector</returns>
			public Vector ChooseRowsX (Vector v) {
				int i, n = 0;
				double [] _Blockexpr160_;
				int _Blockexpr161_;
			
				// The size uses NumberOfNonZeros, which counts NaN, while the copy loop below also
				// treats NaN as non-zero. The n bound check keeps writes inside result.
				Vector result = new Vector (v.NumberOfNonZeros ());
			
				double [] tmp33;
			
				tmp33 = v.data;
			
				if (tmp33 == null) {
					_Blockexpr161_ = 0;
				} else {
					_Blockexpr161_ = (tmp33.GetUpperBound (0) + 1);
				}

				for (i = 0;  ; i++) {
					if (i >= _Blockexpr161_) {
						break;
					}
				
					if (v.data [i] != 0.0) {
						_Blockexpr160_ = result.data;
					
						if (_Blockexpr160_ != null) {
							if (n <= _Blockexpr160_.GetUpperBound (0)) {
								// Copies this vector's element at the position of each non-zero in
								// v. For example, this=[a,b,c] and v=[1,0,2] give [a,c]. this must
								// be at least as long as v.
								_Blockexpr160_ [n] = data [i];
							}
						}
					
						n++;
					}
				}

				return result;
			}

			/// <summary>
			/// Subvector extraction. Vector by vector
			/// </summary>
			/// <param name="v">the vector that we operate on (row indexes) </param>
			/// <returns>extracted subvector</returns>
			public Vector SubVectorByNotRows (Vector v) {
				int i, j, n = 0;
			
				int _Blockexpr173_;
				int _Blockexpr176_;
				bool _hasNot_;
				Vector result;
				double [] _Blockexpr175_;
			

				if (data == null) {
					_Blockexpr173_ = 0;
				} else {
					_Blockexpr173_ = (data.GetUpperBound (0) + 1);
				}
			
				if (v.data == null) {
					_Blockexpr176_ = 0;
				} else {
					_Blockexpr176_ = (v.data.GetUpperBound (0) + 1);
				}
			

				// The size assumes every index in v is distinct and within range. If not, the
				// bound check drops surplus copies and unfilled slots stay 0. A negative length
				// throws.
				result = new Vector (_Blockexpr173_ - _Blockexpr176_);
			
				for (i = 0;  ; i++) {
					if (i >= _Blockexpr173_) {
						break;
					}
				
					_hasNot_ = false;
				
					int _Blockexpr183_ = (v.data == null) ? 0 : (v.data.GetUpperBound (0) + 1);
				
					for (j = 0;  ; j++) {
						if (j >= _Blockexpr183_) {
							break;
						}
						// Compares a double to int i, so only exact whole values match. For
						// example, excluding [1] from [a,b,c] gives [a,c].
						if (v.data [j] == i) {
							_hasNot_ = true;
							break;
						}
					}
				
					if (!_hasNot_) {
						_Blockexpr175_ = result.data;
					
						if (_Blockexpr175_ != null) {
							if (n <= _Blockexpr175_.GetUpperBound (0)) {
								_Blockexpr175_ [n] = data [i];
							}
						}
					
						n++;
					}
				}

				return result;
			}

			/// <summary>
			/// Delete one row from a  vector.
			/// </summary>
			/// <param name="row">row to delete</param>
			/// <returns>the vector without the given row</returns>
			public Vector DeleteRow (int row) {
				int i, j, rows;
				double [] _Blockexpr186_;
				int _Blockexpr187_;
				double [] _Blockexpr188_;
			

				_Blockexpr186_ = data;
			
				if (_Blockexpr186_ == null) {
					_Blockexpr187_ = 0;
				} else {
					_Blockexpr187_ = (_Blockexpr186_.GetUpperBound (0) + 1);
				}
			

				rows = _Blockexpr187_;
			

				// On an empty vector, rows - 1 = -1 and this throws. A row outside range leaves
				// the copy guard to drop the last element.
				Vector result = new Vector (rows - 1);
			
				int _Blockexpr190_ = (data == null) ? 0 : ((data.GetUpperBound (0) + 1));
			
				for (i = 0, j = 0;  ; i++) {
					if (i >= _Blockexpr190_) {
						break;
					}
					if (i != row) {
						_Blockexpr188_ = result.data;
					
						if (_Blockexpr188_ != null) {
							if (j <= _Blockexpr188_.GetUpperBound (0)) {
								_Blockexpr188_ [j] = data [i];
							}
						}
					
						j++;
					}
				}
			
				return result;
			}

			/// <summary>
			/// Sets element of this vector to given value.
			/// The elements to modify are specified by indexes.
			/// </summary>
			/// <param name="indexes">elements to modify</param>
			/// <param name="value">value to use</param>
			public void SetFromIndexes (Vector indexes, double value) {
				int i, index;
			
				int _Blockexpr191_ = (indexes.data == null) ? 0 : (indexes.data.GetUpperBound (0) + 1);
			
				for (i = 0;  ; i++) {
					if (i >= _Blockexpr191_) {
						break;
					}
					// Truncates the double toward zero. Indexes past the end are skipped, but
					// negative ones throw.
					index = (int)indexes.data [i];
				
					if (data != null) {
						if (index <= data.GetUpperBound (0)) {
							data [index] = value;
						}
					}
				}
			}

			/// <summary>
			/// Obtain rows based on special vector that specifies
			/// which rows to obtain..
			/// </summary>
			/// <param name="selector">rows to choose sorted in ascending order</param>
			/// <returns>the resulting vector</returns>
			public Vector SubVectorByRows (Vector selector) {
				int i;
			
				int _Blockexpr193_;
				double [] _Blockexpr194_;
			

				_Blockexpr194_ = selector.data;
			
				if (_Blockexpr194_ == null) {
					_Blockexpr193_ = 0;
				} else {
					_Blockexpr193_ = (_Blockexpr194_.GetUpperBound (0) + 1);
				}
			

				Vector result = new Vector (_Blockexpr193_);
			
				for (i = 0;  ; i++) {
					int _Blockexpr195_;
				
					if (selector.data == null) {
						_Blockexpr195_ = 0;
					} else {
						_Blockexpr195_ = (selector.data.GetUpperBound (0) + 1);
					}
				
					if (i >= _Blockexpr195_) {
						break;
					}
				
					double [] _Blockexpr198_ = result.data;
				
					if (_Blockexpr198_ != null) {
						if (i <= _Blockexpr198_.GetUpperBound (0)) {
							// Gathers in selector order. For example, this=[a,b,c] with selector
							// [2,0] gives [c,a]. Out-of-range indexes throw.
							_Blockexpr198_ [i] = data [(int)selector.data [i]];
						}
					}
				}

				return result;
			}

			/// <summary>
			/// Subvector by a range of rows.
			/// </summary>
			/// <param name="minRow">start of the range</param>
			/// <param name="maxRow">end of the range (exclusive)</param>
			/// <returns>the resulting row range</returns>
			public Vector SubVectorByRows (int minRow, int maxRow) {

			
				// Copies [minRow, maxRow). For example, (1,3) on [a,b,c,d] gives [b,c]. maxRow <
				// minRow throws here.
				Vector result = new Vector (maxRow - minRow);
			
				double [] _data_;
			

				_data_ = result.data;
			
				for (int i = minRow, j = 0; i < maxRow; i++, j++) {
					if (_data_ != null) {
						if (j <= _data_.GetUpperBound (0)) {
							_data_ [j] = data [i];
						}
					}
				}

				return result;
			}

			/// <summary>
			/// Find elements in a vector which satisfy the given criteria. IScalarTester is used to check for the
			/// condition.
			/// </summary>
			/// <param name="tester">object that checks the condition</param>
			/// <returns>the resulting vector, which contains the indexes of required elements</returns>
			public Vector Find (IScalarTester tester) {
				int i, count = 0;
			
				double [] _data_;
				int _Blockexpr210_;
				int _Blockexpr211_;
				Vector result;
				double [] result_data;
				int _Blockexpr217_;
			

				_data_ = data;
			
				if (_data_ == null) {
					_Blockexpr211_ = 0;
				} else {
					_Blockexpr211_ = (_data_.GetUpperBound (0) + 1);
				}
			

				_Blockexpr210_ = _Blockexpr211_;
			
				for (i = 0;  ; i++) {
					if (i >= _Blockexpr210_) {
						break;
					}
				
					// The tester is called twice per element, once to size and once to fill, so it
					// must give the same answer both times.
					if (tester.IsIt (data [i])) {
						count++;
					}
				}

				result = new Vector (count);
			
				result_data = result.data;
			
				double [] _Blockexpr220_ = data;
			
				if (_Blockexpr220_ == null) {
					_Blockexpr217_ = 0;
				} else {
					_Blockexpr217_ = (_Blockexpr220_.GetUpperBound (0) + 1);
				}
			
				for (i = 0, count = 0;  ; i++) {
					if (i >= _Blockexpr217_) {
						break;
					}
				
					if (tester.IsIt (_Blockexpr220_ [i])) {
						if (result_data != null) {
							if (count <= result_data.GetUpperBound (0)) {
								// Stores the index of each match, not the value, as a double.
								result_data [count] = i;
							}
						}
					
						count++;
					}
				}

				return result;
			}

			/// <summary>
			/// Run the tester on elements of a vector
			/// </summary>
			/// <param name="tester">tester class to run</param>
			/// <returns>result of the test in the form of numbers</returns>
			public Vector Test (IScalarTester tester) {
				int i;
			
				int _Blockexpr225_;
			
				_Blockexpr225_ = (data == null) ? 0 : (data.GetUpperBound (0) + 1);
			
				Vector result = new Vector (_Blockexpr225_);
			
				double [] result_data;
			
				result_data = result.data;
			

				double [] _Blockexpr227_ = data;
			
				for (i = 0;  ; i++) {
					int _Blockexpr228_;
				
					if (data == null) {
						_Blockexpr228_ = 0;
					} else {
						_Blockexpr228_ = (data.GetUpperBound (0) + 1);
					}
				
					if (i >= _Blockexpr228_) {
						break;
					}
					if (result_data != null) {
						if (i <= result_data.GetUpperBound (0)) {
							// Produces a 0/1 mask the same length as this vector.
							result_data [i] = tester.IsIt (_Blockexpr227_ [i]) ? 1.0 : (0);
						}
					}
				}
			
				return result;
			}

			/// <summary>
			/// Sum of elements in a vector.
			/// </summary>
			/// <returns>sum of elemnet of a vector</returns>
			public double Sum () {
				int i;
			
				double result = 0.0;
			

				for (i = 0;  ; i++) {
					int _Blockexpr231_;
				
					if (data == null) {
						_Blockexpr231_ = 0;
					} else {
						_Blockexpr231_ = (data.GetUpperBound (0) + 1);
					}
				
					if (i >= _Blockexpr231_) {
						break;
					}
					result = data [i] + result;
				}

				return result;
			}

			/// <summary>
			/// Make sequence of elements in a range from 'lo' up to but excluding 'hi'.
			/// For example, if lo == 3 and hi == 10 is: [3 4 5 6 7 8 9]
			/// </summary>
			/// <param name="lo">the start index</param>
			/// <param name="hi">the end index (exclusive)</param>
			/// <returns>the resulting vector</returns>
			public static Vector MakeSequence (int lo, int hi) {
			
				int count;
				int i = 0;
			

				// hi < lo throws on the negative size. hi == lo gives an empty vector.
				Vector result = new Vector (hi - lo);
			
				double [] _Blockexpr236_ = result.data;
			
				count = lo;
			
				if (lo < hi) {
					do {
						if (_Blockexpr236_ != null) {
							if (i <= _Blockexpr236_.GetUpperBound (0)) {
								_Blockexpr236_ [i] = count;
							}
						}
					
						count++;
						i++;
					} while (count < hi);

				}

				return result;
			}
	}
}
