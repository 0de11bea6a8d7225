/*
 * Solves a continuous beam of N spans with a two-pass shooting recurrence. Calculation runs
 * InternalForcesBearing, which carries M and P values span by span from the left support, and then
 * CalVz, which combines the shear values at each support into Vz. SetL must give every span a
 * length and AddLoad must register the loads before Calculation runs. Each ConBeamLoad subclass
 * fills its two end moments and two end shears in Cal for a given span length. FixationLeft and
 * FixationRight choose the end conditions, and M returns the final moments, one per support.
 */
using System.Collections;

namespace ContinuousBeam
{
	public class Beam
	{
		private int _N;							//分割数
		private double[] _L;					//長さ
		private double[] _S;
		private double[] _SK;					//剛度
		private bool _RL=false;					//左固定かどうか
		private bool _RR=false;					//右固定かどうか
		/// <summary>
		/// M1/P1 hold the pass without loads, M2/P2 the loaded pass from a start of 1, and M3/P3
		/// the corrected final pass; each has N+1 entries.
		/// </summary>
		private double[] _M0, _M1,				//モーメント
			_M2, _M3;
		private double[] _P1, _P2, _P3;
		private double[] _Q0, _Q1, _Q2;
		private double _G=0.0F;
		private double _TA=0.0F;
		private double[] _Vz;

		public bool FixationLeft
		{
			get{return _RL;}
			set{_RL=value;}
		}

		public bool FixationRight
		{
			get{return _RR;}
			set{_RR=value;}
		}

		public int N
		{
			get{return _N;}
		}

		public double G
		{
			get{return _G;}
			set{_G=value;}
		}

		public double[] Vz
		{
			get{return _Vz;}
		}

		public double[] M
		{
			get{return _M3;}
		}

		public void SetL(int index, double L)
		{
			_L[index]=L;
		}

		public double GetL(int index)
		{
			return _L[index];
		}

		private BeamLoadList _LoadList=new BeamLoadList();

		/// <summary>
		/// Span arrays get n entries and support arrays n+1; _S starts at 1 for every span, and _L
		/// stays 0 until SetL fills it, and InternalForcesBearing divides by it.
		/// </summary>
		public Beam(int n)
		{
			_N=n;
			int m=_N+1;
			_L=new double[_N];
			_S=new double[_N];
			for(int i=0 ; i < _N ; i++)
				_S[i]=1.0F;
			_SK=new double[_N];
			_M0=new double[2];
			_M1=new double[m];
			_M2=new double[m];
			_M3=new double[m];
			_P1=new double[m];
			_P2=new double[m];
			_P3=new double[m];
			_Q0=new double[2];
			_Q1=new double[m];
			_Q2=new double[m];
			_Vz=new double[m];
		}

		private class BeamLoadList : System.Collections.CollectionBase
		{
			public ConBeamLoad this[int index]
			{
				get
				{
					return(ConBeamLoad)(InnerList[index]);
				}
				set
				{
					InnerList[index]=value;
				}
			}

			public void Add(ConBeamLoad Load)
			{
				InnerList.Add(Load);
			}
		}

		private void InternalForcesBearing()
		{
			double c=1.0F;
			// The recurrence is linear, so M3 = M2 + (c-1)·M1, and c = 1 - M2[N]/M1[N] makes M3[N]
			// = 0 (the P form makes P3[N] = 0 instead); e.g. M2[N]=6 and M1[N]=-2 give c=4, and
			// M3[N] = 6 + 3·(-2) = 0.
			for(int j=0 ; j < 2 ; j++)
			{
				// A free left end starts with moment 0 and P=c; a fixed left end starts with
				// moment c and P=0.
				if(!_RL)
				{
					_M1[0]=0.0F;
					_M2[0]=0.0F;
					_M3[0]=0.0F;
					_P1[0]=c;
					_P2[0]=c;
					_P3[0]=c;
				}
				else
				{
					_M1[0]=c;
					_M2[0]=c;
					_M3[0]=c;
					_P1[0]=0.0F;
					_P2[0]=0.0F;
					_P3[0]=0.0F;
				}
				for(int i=0 ; i < _N ; i++)
				{
					double mm0=0.0F;
					double pp0=0.0F;
					double qq1=0.0F;
					double qq2=0.0F;
					_SK[i]=2.0F/_L[i]*_S[i];
					double J=_L[i] * _L[i] /12.0F;
					// Only loads whose Field equals span i contribute, and Cal is rerun with this
					// span's length before its values are read; a load with Field outside 0..N-1
					// is never used.
					for(int k=0 ; k < _LoadList.Count ; k++)
					{
						if(i == _LoadList[k].Field) 
						{
							_LoadList[k].Cal(_L[i]);
							mm0+=2.0F * _LoadList[k].M0(0) + _LoadList[k].M0(1);
							pp0-=_LoadList[k].M0(0) / _SK[i];
							qq1+=_LoadList[k].Q0(0);
							qq2+=_LoadList[k].Q0(1);
						}
					}
					mm0-=3.0F*_G*J+3.0F*_TA;
					pp0+=_G*J/_SK[i]+ _TA/ _SK[i];
					qq1+=_G*_L[i]/2.0F;
					qq2-=_G*_L[i]/2.0F;
					if(j == 0)
					{
						_M1[i+1]=-2.0F*_M1[i]+3.0F*_SK[i]*_P1[i];
						_P1[i+1]=_M1[i]/_SK[i]-2.0F*_P1[i];
						_M2[i+1]=mm0-2.0F*_M2[i]+3.0F*_SK[i]*_P2[i];
						_P2[i+1]=pp0+_M2[i]/_SK[i]-2.0F*_P2[i];
						// c is recomputed on every span, but only the value from the last span,
						// after index _N is filled, survives into the second pass.
						if(!_RR) 
						{
							c=-_M2[_N]/_M1[_N];
						} 
						else 
						{
							c=-_P2[_N]/_P1[_N];
						}
						c+=1.0F;
					}
					else 
					{
						_M3[i+1]=mm0-2.0F*_M3[i]+3.0F*_SK[i]*_P3[i];
						_P3[i+1]=pp0+_M3[i]/_SK[i]-2.0F*_P3[i];
						// tmp is the moment change per unit length over the span; it is added to
						// the load shears at both ends, giving Q2 at the span's left support and
						// Q1 at its right support.
						double tmp=(_M3[i+1]-_M3[i])/_L[i];
						_Q2[i]=qq1+tmp;
						_Q1[i+1]=qq2+tmp;
					}
				}
			}
		}

		/// <summary>
		/// Q1[0] and Q2[N] are never assigned and stay 0, so each end support gets the shear from
		/// one side only.
		/// </summary>
		private void CalVz()
		{
			for(int i=0 ; i <= _N ; i++)
			{
				_Vz[i]=-_Q1[i]+_Q2[i];
			}
		}

		public void Calculation()
		{
			InternalForcesBearing();
			CalVz();
		}


		public void AddLoad(ConBeamLoad Load)
		{
			_LoadList.Add(Load);
		}
	}

	/// <summary>
	/// M0 and Q0 are valid only after Cal has run for the span length; index 0 is the span's left
	/// end and 1 its right end.
	/// </summary>
	public abstract class ConBeamLoad
	{
		public double M0(int index)
		{
			return _M0[index];
		}

		public double Q0(int index)
		{
			return _Q0[index];
		}

		public int Field
		{
			get{return _Field;}
		}

		protected double[] _M0=new double[2];		//モーメント
		protected double[] _Q0=new double[2];		//せん断力
		protected int _Field=0;
		protected ConBeamLoad(){}
		public abstract void Cal(double L);
	}

	public class PointLoad : ConBeamLoad
	{
		private double _F;
		private double _a;
		public PointLoad(int Field, double F, double a)
		{
			_Field=Field;
			_F=F;
			_a=a;
		}

		/// <summary>
		/// a is the load position as a fraction of L; e.g. F=10 at 2 on L=4 gives a=b=0.5, end
		/// moments -5 and -5, and shears 5 and -5.
		/// </summary>
		public override void Cal(double L)
		{
			double a=_a/L;
			double b=1.0F - a;
			_M0[0] = -_F* a * b* b* L;
			_M0[1] = -_F* a* a* b* L;
			_Q0[0] = _F* b;
			_Q0[1] = -_F* a;
		}
	}

	public class MomentLoad : ConBeamLoad
	{
		private double _M;
		private double _a;
		public MomentLoad(int Field, double M, double a)
		{
			_Field=Field;
			_M=M;
			_a=a;
		}

		/// <summary>
		/// Both shear entries equal -M/L; e.g. M=8 on L=4 gives -2 at each end.
		/// </summary>
		public override void Cal(double L)
		{
			double a=_a /L;
			double b=1.0F-a;
			_M0[0] = _M* b* (3.0F * a - 1.0F);
			_M0[1] = -_M* a* (3.0F * b - 1.0F);
			_Q0[0] = -_M / L;
			_Q0[1] = _Q0[0];
		}
	}
}
