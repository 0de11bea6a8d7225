/*
 * Builds a 4x4 homogeneous transformation in MatMain and applies it to points. Move, Scale, RotX,
 * RotY, RotZ and Mirror each fill a matrix and right-multiply MatMain by it, so the latest call
 * acts on a point first: after Move then Scale, a point is scaled and then moved. SetPoint
 * multiplies a point, with 1 as its fourth coordinate, by MatMain; the PointF overload uses z=0
 * and returns only x and y. Clear resets all four matrices to the identity, which is also where a
 * new instance starts.
 */
using System;
using System.Drawing;

namespace Zoom
{
	/// <summary>
	/// Transformation の概要の説明です。
	/// </summary>
	public class Transformation
	{
		private double[,] MatMain = new double[4, 4];
		private double[,] MatMove = new double[4, 4];
		private double[,] MatScale = new double[4, 4];
		private double[,] MatRot = new double[4, 4];
		private double[] VecPoint = new double[4];

		public Transformation()
		{
			this.Clear();
		}

		/// <summary>
		/// 引数で渡された行列を単位行列にします
		/// </summary>
		/// <param name="A">行列</param>
		private void ClearMatrix(ref Double[,] A)
		{
			for (int i = 0; i < 4; i++)
				for (int j = 0; j < 4; j++)
				{
					if (i == j)
						A[i, j] = 1;
					else
						A[i, j] = 0;
				}
		}

		/// <summary>
		/// 全ての行列を単位行列にします
		/// </summary>
		public void Clear()
		{
			this.ClearMatrix(ref MatMain);
			this.ClearMatrix(ref MatMove);
			this.ClearMatrix(ref MatScale);
			this.ClearMatrix(ref MatRot);
		}

		/// <summary>
		/// 移動行列を設定します
		/// </summary>
		/// <param name="p">移動先の座標(PointF)</param>
		public void Move(PointF p)
		{
			Move(p.X, p.Y, 0);
		}

		public void Move(double X, double Y)
		{
			Move(X, Y, 0);
		}

		/// <summary>
		/// 移動行列を設定します
		/// </summary>
		/// <param name="X"></param>
		/// <param name="Y"></param>
		/// <param name="Z"></param>
		public void Move(double X, double Y, double Z)
		{
			// Only the translation column changes, so MatMove stays a pure translation between
			// calls; e.g. on a cleared instance, Move(3,4) maps (1,1) to (4,5).
			MatMove[0, 3] = X;
			MatMove[1, 3] = Y;
			MatMove[2, 3] = Z;
			this.Multiply(MatMove);
		}

		/// <summary>
		/// 拡大縮小行列を設定します
		/// </summary>
		/// <param name="ScaleFactor">拡大縮小率 大きい程大きくなる</param>
		public void Scale(double ScaleFactor)
		{
			// All three axes scale equally; the fourth diagonal entry stays 1.
			MatScale[0, 0] = ScaleFactor;
			MatScale[1, 1] = ScaleFactor;
			MatScale[2, 2] = ScaleFactor;
			this.Multiply(MatScale);
		}

		/// <summary>
		/// 指定した点からの回転行列を設定します
		/// </summary>
		/// <param name="BasicPoint">回転の基準の座標</param>
		/// <param name="Degrees">回転する角度</param>
		public void RotZ(PointF BasicPoint, double Degrees)
		{
			// Since later calls act first, a point is shifted by -BasicPoint, rotated about the
			// origin and shifted back, which gives a rotation about BasicPoint.
			this.Move(BasicPoint.X, BasicPoint.Y);
			this.RotZ(Degrees);
			this.Move(-BasicPoint.X, -BasicPoint.Y);
		}

		/// <summary>
		/// X軸回りの回転行列を設定します
		/// </summary>
		/// <param name="Degrees">回転する角度</param>
		public void RotX(double Degrees)
		{
			// MatRot is reset first so entries left by a rotation about another axis do not
			// remain.
			this.ClearMatrix(ref MatRot);

			// Degrees become radians; e.g. 90 becomes pi/2.
			Degrees *= (Math.PI / 180);
			MatRot[1, 1] = Math.Cos(Degrees);
			MatRot[1, 2] = -Math.Sin(Degrees);
			MatRot[2, 1] = Math.Sin(Degrees);
			MatRot[2, 2] = Math.Cos(Degrees);
			this.Multiply(MatRot);
		}

		/// <summary>
		/// Y軸回りの回転行列を設定します
		/// </summary>
		/// <param name="Degrees">回転する角度</param>
		public void RotY(double Degrees)
		{
			this.ClearMatrix(ref MatRot);

			Degrees *= (Math.PI / 180);
			MatRot[0, 0] = Math.Cos(Degrees);
			MatRot[0, 2] = Math.Sin(Degrees);
			MatRot[2, 0] = -Math.Sin(Degrees);
			MatRot[2, 2] = Math.Cos(Degrees);
			this.Multiply(MatRot);
		}

		/// <summary>
		/// Z軸回りの回転行列を設定します
		/// </summary>
		/// <param name="Degrees">回転する角度</param>
		public void RotZ(double Degrees)
		{
			this.ClearMatrix(ref MatRot);

			Degrees *= (Math.PI / 180);
			// RotZ(90) maps (1,0) to (0,1).
			MatRot[0, 0] = Math.Cos(Degrees);
			MatRot[0, 1] = -Math.Sin(Degrees);
			MatRot[1, 0] = Math.Sin(Degrees);
			MatRot[1, 1] = Math.Cos(Degrees);
			this.Multiply(MatRot);
		}

		/// <summary>
		/// <para>鏡像行列を設定します</para>
		/// <para>これはメインの変形行列に直接行くので、他の行列とは違います</para>
		/// </summary>
		/// <param name="X">Xの符号(1or-1)</param>
		/// <param name="Y">Yの符号(1or-1)</param>
		/// <param name="Z">Zの符号(1or-1)</param>
		public void Mirror(int X, int Y, int Z)
		{
			double[,] MatMirror = new double[4, 4];

			for (int i = 0; i < 4; i++)
				for (int j = 0; j < 4; j++)
				{
					if (i == j)
						MatMirror[i, j] = 1;
					else
						MatMirror[i, j] = 0;
				}

			// e.g. Mirror(1,-1,1) flips the sign of y only.
			MatMirror[0, 0] = X;
			MatMirror[1, 1] = Y;
			MatMirror[2, 2] = Z;
			this.Multiply(MatMirror);
		}

		#region 行列の積

		/// <summary>
		/// このクラスで保持している変形行列と引数で渡された行列で、行列の積を取ります
		/// </summary>
		/// <param name="B">かける方の行列</param>
		private void Multiply(double[,] B)
		{
			double tmp;
			// MatMain is copied first because its entries are overwritten while the product is
			// still being summed.
			double[,] A = (Double[,])MatMain.Clone();

			for (int i = 0; i < 4; i++)
				for (int j = 0; j < 4; j++)
				{
					tmp = 0.0f;
					for (int cnt = 0; cnt < 4; cnt++)
						tmp += A[i, cnt] * B[cnt, j];
					MatMain[i, j] = tmp;
				}
		}

		#endregion

		#region Transp

		/// <summary>
		/// 与えられた座標を変形行列に基づいて変形します
		/// </summary>
		/// <param name="p">変形前の座標</param>
		/// <param name="DrawPoint">変形後の座標</param>
		public void SetPoint(PointF p, ref PointF DrawPoint)
		{
			double tmp;
			VecPoint[0] = p.X;
			VecPoint[1] = p.Y;
			VecPoint[2] = 0;
			VecPoint[3] = 1;
			// The input is copied for the same reason: VecPoint takes results while the sums still
			// read the original coordinates.
			double[] PointBefore = (Double[])(VecPoint.Clone());
			for (int i = 0; i < 4; i++)
			{
				tmp = 0.0f;
				for (int j = 0; j < 4; j++)
					tmp += this.MatMain[i, j] * PointBefore[j];
				VecPoint[i] = tmp;
			}

			// The fourth coordinate is not divided out; every matrix combined here has bottom row
			// 0,0,0,1, so it stays 1.
			DrawPoint.X = (Single)VecPoint[0];
			DrawPoint.Y = (Single)VecPoint[1];
		}

		public void SetPoint(ref double x, ref double y, ref double z)
		{
			double tmp;
			VecPoint[0] = x;
			VecPoint[1] = y;
			VecPoint[2] = z;
			VecPoint[3] = 1;
			double[] PointBefore = (Double[])(VecPoint.Clone());
			for (int i = 0; i < 4; i++)
			{
				tmp = 0.0f;
				for (int j = 0; j < 4; j++)
					tmp += this.MatMain[i, j] * PointBefore[j];
				VecPoint[i] = tmp;
			}

			x = VecPoint[0];
			y = VecPoint[1];
			z = VecPoint[2];
		}

		#endregion
	}
}
