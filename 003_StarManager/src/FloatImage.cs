using System;
using System.Drawing;
using System.Drawing.Imaging;

namespace StarManager
{
	/// <summary>
	/// Imagenes en punto flotante y en formato BitmapData
	/// </summary>
	public class FloatImage: ICloneable
	{
		private float[] data;

		private FloatImage debayered;

		private int width;
		private int height;
		private int colorPlanes;
		private int stride;
		private int count;

		private float[] sum;
		private float[] min;
		private float[] max;
		private float[] mean;
		private float[] stddev;

		public FloatImage()
		{
		}

		/// <summary>
		///  Crea una imagen de <paramref name="width"/> ancho by <paramref name="height"/> alto
		/// con <paramref name="colorplanes"/> planos de color
		/// </summary>
		/// <param name="width">Ancho en pixels</param>
		/// <param name="height">Alto en pixels</param>
		/// <param name="colorplanes">Canales de color pro pixel (por defecto 3)</param>
		public FloatImage(int width, int height)
		{
			Init(width, height, 3);
		}

		public FloatImage(int width, int height, int colorplanes)
		{
			Init(width, height, colorplanes);
		}

		/// <summary>
		/// Carga una imagen en punto flotante RGB desde un bitmap de 24 bbp
		/// </summary>
		/// <param name="srcImg">bitmap origen</param>
		public FloatImage(Bitmap srcImg)
		{
			FromBitmap(srcImg);
		}

		/// <summary>
		/// Clona una imagen en punto flotante
		/// </summary>
		/// <param name="srcImg">imagen origen</param>
		public FloatImage(FloatImage srcImg)
		{
			FromFloatImage(srcImg);
		}

		/// <summary>
		/// Recupera una imagen en punto flotante RGB
		/// a partir de los datos completos de la imagen
		/// </summary>
		/// <param name="srcImg">datos crudos de la imagen</param>
		/// <param name="AduMax">valor máximo de ADU</param>
		public FloatImage(RawImage srcImg, int AduMax)
		{
			FromRawImage(srcImg, AduMax);
		}

		public int Width
		{
			get
			{
				return this.width; 
			}
		}

		public int Height
		{
			get
			{ 
				return this.height; 
			}
		}

		public int ColorPlanes
		{
			get 
			{ 
				return this.colorPlanes; 
			}
		}

		public int Stride
		{
			get 
			{ 
				return this.stride; 
			}
		}

		public float[] Sum
		{
			get 
			{ 
				return this.sum; 
			}
			set
			{
				this.sum=value;
			}
		}
		public float[] Mean
		{
			get 
			{ 
				return this.mean; 
			}
			set
			{
				this.mean=value;
			}
		}

		public float[] Min
		{
			get 
			{ 
				return this.min; 
			}
		}

		public float[] Max
		{
			get 
			{ 
				return this.max; 
			}
		}

		public float[] StdDev
		{
			get 
			{ 
				return this.stddev; 
			}
		}

		public float[] Data
		{
			get 
			{ 
				return this.data;
			}
		}

		public FloatImage Debayered
		{
			get 
			{ 
				return this.debayered;
			}
		}

		/// <summary>
		/// Libera recursos ocupados por este objeto
		/// </summary>
		public void Dispose()
		{
			this.data=null;
		}

		/// <summary>
		/// Clona un objeto FloatImage reservando la memoria necesaria
		/// </summary>
		/// <returns></returns>
		public object Clone()
		{
			FloatImage ret = new FloatImage();

			ret.data = new float[count];
			ret.width=width;
			ret.height=height;
			ret.colorPlanes=colorPlanes;
			ret.stride=stride;
			ret.count=count;
			ret.mean=mean;
			ret.max=max;
			ret.min=min;
			ret.stddev=stddev;
			ret.sum=sum;

			for (int i=0;i<count;i++)
			{
				ret.data[i]=this.data[i];
			}
			return ret;
		}

		public object Clone(Rectangle rect)
		{
			if (rect.X>=width || rect.Y>=height || rect.X+rect.Width>width ||
				rect.Y+rect.Height>height) return null;

			FloatImage ret = new FloatImage(rect.Width,rect.Height,colorPlanes);
			int j;
			float t;
			int k,m, h;

			for (m = 0; m < colorPlanes; m++)
			{
				ret.sum[m] = 0;
				ret.mean[m] = 0;
				ret.min[m] = 255;
				ret.max[m] = 0;
			}

			int h2;
			float[] sum2 = new float[colorPlanes];
			int y = rect.Y+rect.Height;

			for (h2 = rect.Y, k = 0; h2 < y; h2++)
			{
				for (h = stride * h2 + rect.X*colorPlanes, m = 0; m < rect.Width; m++)
				{
					for (j = 0; j < colorPlanes; j++)
					{
						t = data[h];
						ret.data[k] = t;
						sum2[j] += t * t;
						if (t > ret.max[j])
							ret.max[j] = t;
						if (t < ret.min[j])
							ret.min[j] = t;
						ret.sum[j] += t;

						++k;
						++h;
					}
				}
			}
			for (k = 0; k < colorPlanes; k++)
			{
				ret.mean[k] = ret.sum[k] / (rect.Width * rect.Height);
				ret.stddev[k] = (float)Math.Sqrt((rect.Width * rect.Height) * sum2[k] - ret.sum[k] * ret.sum[k]) / (rect.Width * rect.Height);
			}
			return ret;
		}

		public void Clean()
		{
			for (int i=0;i<count;i++)
			{
				data[i]=0f;
			}
			for (int i=0;i<colorPlanes;i++)
			{
				min[i]=0f;
				max[i]=0f;
				mean[i]=0f;
				stddev[i]=0f;
				sum[i]=0f;
			}
		}

		/// <summary>
		/// Convierte en un bitmap de 24 bpp
		/// </summary>
		public unsafe Bitmap ToBitmap()
		{
			Bitmap bmp32= new Bitmap(width,height,PixelFormat.Format24bppRgb);
			BitmapData draw_bmp_data32= bmp32.LockBits(new Rectangle(0,0,width,height),ImageLockMode.ReadWrite,PixelFormat.Format24bppRgb);

			int x,y,j,i;
			float v=0;

			int d1 = draw_bmp_data32.Stride-width*3;
			byte *dest = (byte*)draw_bmp_data32.Scan0.ToPointer();

			for (y=0,j=0;y<height;y++)
			{
				for (x=0;x<width;x++)
				{
					v=0;
					for (i=0;i<colorPlanes;i++)
					{
						v=data[j];
						*dest=(byte)Math.Max(0,Math.Min(255,255*v));
						++dest;
						++j;
					}
                    for (; i < 3; i++)
                    {
                        *dest = (byte)Math.Max(0, Math.Min(255, 255 * v));
                        ++dest;
                    }
				}
				dest+=d1;
                   
			}
			bmp32.UnlockBits(draw_bmp_data32);
			return bmp32;
		}

		/// <summary>
		/// Convierte la imagen a escala de grises
		/// </summary>
		public void ToGray()
		{
			float t,sum2;
			int i,j,k,l;
			int count = (width*height);
			float [] gray_data = new float[width*height];

			max = null;
			max = new float[1];
			min = null;
			min = new float[1];
			mean = null;
			mean = new float[1];
			stddev = null;
			stddev = new float[1];
			sum = null;
			sum = new float[1];

			sum[0]=0;
			mean[0]=0;
			min[0]=255;
			max[0]=0;
			sum2=0;
			for (i=0,j=0,k=0,l=0;i<count;i++,l++)
			{
				t=0;
				for (j=0;j<colorPlanes;j++)
				{
					t+=data[k];
					++k;
				}
				t/=colorPlanes;
				gray_data[l]=t;
				sum2+=t*t;
				if (t>max[0])
					max[0]=t;
				if (t<min[0])
					min[0]=t;
				sum[0]+=t;
			}
			colorPlanes = 1;
			this.count = count;
			this.data = null;
			this.data = gray_data;
			this.stride = width;
			this.mean[0]=this.sum[0]/this.count;
			this.stddev[0] = (float) Math.Sqrt(this.count*sum2-this.sum[0]*this.sum[0])/this.count;
		}

		/// <summary>
		/// Crea una imagen en punto flotante RGB desde un bitmap de 24 bbp
		/// </summary>
		public unsafe void FromBitmap(Bitmap srcImg)
		{			
			Dispose();

			this.colorPlanes = 3;
			this.stride = srcImg.Width*colorPlanes;
			this.count = srcImg.Height*stride;
			this.width = srcImg.Width;
			this.height = srcImg.Height;

			data = new float[count];

			min = new float[colorPlanes];
			max = new float[colorPlanes];
			mean = new float[colorPlanes];
			stddev = new float[colorPlanes];
			sum = new float[colorPlanes];

			int j,k;

			for (k=0;k<colorPlanes;k++)
			{
				sum[k]=0;
				mean[k]=0;
				min[k]=255;
				max[k]=0;
			}
			BitmapData bmp_data= srcImg.LockBits(new Rectangle(0,0,width,height),
				ImageLockMode.ReadOnly,PixelFormat.Format24bppRgb);
			float t;
			int y,i;
			float unit=1f/255;
			int d1 = bmp_data.Stride-width*3;
			t=0;
			float[] sum2 = new float[colorPlanes];
			unsafe 
			{
				byte *src = (byte*)bmp_data.Scan0.ToPointer();
				for (y=0,i=0;y<height;y++)
				{
					for (int x=0;x<width;x++)
					{
						for (j=0;j<colorPlanes;j++)
						{
							t=(float)src[j]*unit;
							data[i]=t;
							sum2[j]+=t*t;
							if (t>max[j])
								max[j]=t;
							if (t<min[j])
								min[j]=t;
							sum[j]+=t;
							++i;
						}
						src+=3;
					}
					src+=d1;
				}				
			}

			srcImg.UnlockBits(bmp_data);
			for (k=0;k<colorPlanes;k++)
			{
				mean[k]=sum[k]/(width*height);
				stddev[k] = (float) Math.Sqrt((width*height)*sum2[k]-sum[k]*sum[k])/(width*height);
			}
		}

		/// <summary>
		/// Clona desde una imagen en punto flotante
		/// </summary>
		/// <param name="srcImg"></param>
		public void FromFloatImage(FloatImage srcImg)
		{			
			Dispose();

			this.stride = srcImg.stride;
			this.colorPlanes = srcImg.colorPlanes;
			this.count = srcImg.count;
			this.width = srcImg.Width;
			this.height = srcImg.Height;

			data = new float[count];

			min = new float[colorPlanes];
			max = new float[colorPlanes];
			mean = new float[colorPlanes];
			stddev = new float[colorPlanes];
			sum = new float[colorPlanes];

			int j,k;

			for (k=0;k<srcImg.colorPlanes;k++)
			{
				sum[k]=0;
				mean[k]=0;
				min[k]=255;
				max[k]=0;
			}
            

			float t;
			int i,p;
			float[] sum2 = new float[colorPlanes];
			for (p=0,i=0;p<width*height;p++)
			{
				for (j=0;j<colorPlanes;j++)
				{
					t=srcImg.data[i];
					data[i]=t;
					sum2[j]+=t*t;
					if (t>max[j])
						max[j]=t;
					if (t<min[j])
						min[j]=t;
					sum[j]+=t;
					++i;
				}
			}
			for (k=0;k<srcImg.colorPlanes;k++)
			{
				mean[k]=sum[k]/(width*height);
				stddev[k] = (float) Math.Sqrt((width*height)*sum2[k]-sum[k]*sum[k])/(width*height);
			}
		}

		/// <summary>
		/// Crea una imagen RGB en punto flotante desde un array de MAXIM DL
		/// </summary>
		/// <param name="data"></param>
		public void FromMaximArray(ref float[,] data, int aduMax)
		{
			Dispose();

			this.width = data.GetLength(0);
			this.height = data.GetLength(1);
			this.colorPlanes = 1;
			this.stride = this.width;
			this.count = this.width*this.height;

			max = new float[this.colorPlanes];
			min = new float[this.colorPlanes];
			mean = new float[this.colorPlanes];
			stddev = new float[this.colorPlanes];
			sum = new float[this.colorPlanes];
			this.data = new float[this.count];

			sum[0]=0;
			mean[0]=0;
			min[0]=aduMax;
			max[0]=0;
			float temp;
			int x,y;
			float units = 1/(float)aduMax;
			float sum2=0f;
			for (y=0;y<this.height;y++)
			{
				for (x=0;x<this.width;x++)
				{
					temp = data[x,y]*units;
					this.data[x+y*this.width] = temp;
					sum2+=temp*temp;
					if (temp>max[0])
						max[0]=temp;
					if (temp<min[0])
						min[0]=temp;
					sum[0]+=temp;
				}
			}
			mean[0]=sum[0]/count;
			stddev[0] = (float) Math.Sqrt(count*sum2-sum[0]*sum[0])/count;
		}

		/// <summary>
		/// Crea una imagen RGB en punto flotante desde el array de datos de una imagen RGB
		/// </summary>
		public void FromRawImage(RawImage srcImg, int aduMax)
		{
			Dispose();

			this.stride = srcImg.Stride;
			this.colorPlanes = srcImg.ColorPlanes;
			this.count = srcImg.Count();
			this.width = srcImg.Width;
			this.height = srcImg.Height;

			data = new float[count];

			min = new float[colorPlanes];
			max = new float[colorPlanes];
			mean = new float[colorPlanes];
			stddev = new float[colorPlanes];
			sum = new float[colorPlanes];

			int j,k;

			for (k=0;k<colorPlanes;k++)
			{
				sum[k]=0;
				mean[k]=0;
				min[k]=aduMax;
				max[k]=0;
			}

			float t;
			int i,p;
			float[] sum2 = new float[colorPlanes];
			float unit=1f/(float)aduMax;
			for (p=0,i=0;p<width*height;p++)
			{
				for (j=0;j<colorPlanes;j++)
				{
					t=(float)srcImg.Data[i]*unit;
					data[i]=t;
					sum2[j]+=t*t;
					if (t>max[j])
						max[j]=t;
					if (t<min[j])
						min[j]=t;
					sum[j]+=t;
					++i;
				}
			}
			for (k=0;k<colorPlanes;k++)
			{
				mean[k]=sum[k]/(width*height);
				stddev[k] = (float) Math.Sqrt((width*height)*sum2[k]-sum[k]*sum[k])/(width*height);
			}
		}

		private void Init(int width,int height,int colorplanes)
		{
			Dispose();

			this.stride=width*colorplanes;
			this.count=height*stride;
			this.width=width;
			this.height=height;
			this.colorPlanes = colorplanes;
			this.data = new float[count];


			this.min = new float[colorplanes];
			this.max = new float[colorplanes];
			this.mean = new float[colorplanes];
			this.stddev = new float[colorplanes];
			this.sum = new float[colorplanes];

			for (int i=0;i<colorplanes;i++)
			{
				this.min[i]=0;
				this.max[i]=0;
				this.sum[i]=0;
				this.mean[i]=0;
				this.stddev[i]=0;
			}
		}

		/// <summary>
		/// Desbayeriza la imagen actual (completa)
		/// </summary>
		/// <param name="idxBayerMatrix">indice de la matriz de desbayerizado: [0:RGGB, 1:GBRG, 2:BGGR, 3:GRBG]</param>
		public void DeBayerRGB(int idxBayerMatrix)
		{
			int x,y,i;
			float temp;
			int j,k,l;
			int[,] pos,index;
			int ii;
			float[] coef;
			int r,r1;
			int[,,] indexes = new int[4,2,2]
				{
					{{2,1},
					 {1,0}},
					{{1,2},
					 {0,1}},
					{{1,0},
					 {2,1}},
					{{0,1},
					 {1,2}}};
			index = new int[2,2];

			if (this.debayered == null || this.debayered.Width != this.width ||
				this.debayered.Height != this.height)
			{
				if (this.debayered != null)
					this.debayered.Dispose();
				this.debayered = new FloatImage(this.Width,this.Height,3);
			}
			for (i=0;i<3;i++)
			{
				this.debayered.sum[i] = 0;
				this.debayered.mean[i] = 0;
				this.debayered.min[i] = 255;
				this.debayered.max[i] = 0;
			}

			pos = new int[2,2];
			float sum2=0;
			for (y=0,k=0;y<this.Height-2;y++)
			{
				int ll = y%2;
				int rr;
				if (ll == 0)
					rr = 1;
				else
					rr = 0;
				for (x=0;x<this.Width-1;x++)
				{
					r = x%2;
					if (r == 0)
						r1 = 1;
					else
						r1 = 0;
					l = y*this.stride;
					int r3;
					r3 = l+this.stride;

					index[0,0] = l+x*this.ColorPlanes;
					index[0,1] = index[0,0]+this.ColorPlanes;
					index[1,0] = r3+x*this.ColorPlanes;
					index[1,1] = index[1,0]+this.ColorPlanes;

					pos[0,0] = indexes[idxBayerMatrix,ll,r];
					pos[0,1] = indexes[idxBayerMatrix,ll,r1];
					pos[1,0] = indexes[idxBayerMatrix,rr,r];
					pos[1,1] = indexes[idxBayerMatrix,rr,r1];

					coef = new float[3];
					float[] n;
					n = new float[3];

					for (j=0;j<2;j++)
					{
						for (ii=0;ii<2;ii++)
						{
							coef[pos[j,ii]]+=this.data[index[j,ii]];
							n[pos[j,ii]]++;
						}
					}
					for (i=0;i<3;i++)
					{
						temp=(float)coef[i]/n[i];
						coef[i]=temp;
						sum2+=temp*temp;
						if (temp>this.debayered.max[i])
							this.debayered.max[i]=temp;
						if (temp<this.debayered.min[i])
							this.debayered.min[i]=temp;
						this.debayered.sum[i]+=temp;
					}
					this.debayered.data[k] = coef[0];
					this.debayered.data[k+1] = coef[1];
					this.debayered.data[k+2] = coef[2];
					k+=3;
				}
				k+=3;
			}
			for (i=0;i<3;i++)
			{
				this.debayered.mean[i]=this.debayered.sum[i]/this.debayered.count;
				this.debayered.stddev[i] = (float) Math.Sqrt(this.debayered.count*sum2-
					this.debayered.sum[i]*this.debayered.sum[i])/this.debayered.count;
			}
		}

		/// <summary>
		/// Pega la imagen <paramref name="img"/> sobre la imagen base en coordenadas (<paramref name="X"/>,
		/// <paramref name="Y"/>)
		/// </summary>
		/// <param name="img"></param>
		/// <param name="X"></param>
		/// <param name="Y"></param>
		public void DrawImage(Bitmap img, int X, int Y)
		{
			FloatImage F = new FloatImage(img);

			this.DrawImage(F,X,Y);
			F.Dispose();
		}

		/// <summary>
		/// Pega la imagen <paramref name="img"/> sobre la imagen base en coordenadas (<paramref name="X"/>,
		/// <paramref name="Y"/>)
		/// </summary>
		/// <param name="img"></param>
		/// <param name="X"></param>
		/// <param name="Y"></param>
		public void DrawImage(FloatImage img, int X, int Y)
		{
			int i,k,l;
			float t;
			int x,y,n;
			int r = Math.Min(Height,img.Height+Y);
			int r1 = Math.Min(Width,img.Width+X);
			l=0;
			if (img.Width+X > Width)
				l=(img.Width+X-Width)*img.colorPlanes;
			y=Y;
			n=0;
			for (;y<r;y++)
			{
				k = y*stride+X*colorPlanes;
				for (x=X;x<r1;x++)
				{
					t=0;
					for (i=0;i<colorPlanes && i < img.colorPlanes;i++)
					{
						t=img.data[n];
						sum[i]-=data[k];
						data[k]=t;
						sum[i]+=t;
						++k;
						++n;
					}
					for (;i<colorPlanes;i++)
					{
						sum[i]-=data[k];
						data[k]=t;
						sum[i]+=t;
						++k;
					}
					if (img.colorPlanes > colorPlanes)
						n+=2;
				}
				n+=l;
			}
		}

		public void Invert()
		{
			for (int i=0;i<count;i++)
			{
				this.data[i]=1-this.data[i];
			}
		}

		/// <summary>
		/// Multiplica la imagen actual por un factor
		/// </summary>
		/// <param name="factor"></param>
		public void Multiply(float factor)
		{
			for (int i=0;i<count;i++)
			{
				data[i]=data[i]*factor;
			}
		}

		/// <summary>
		/// Resta un valor a la imagen actual
		/// </summary>
		/// <param name="val"></param>
		public void Substract(float val)
		{
			for (int i=0;i<count;i++)
			{
				data[i]-=val;
			}
		}

		/// <summary>
		/// Divide la imagen actual por un divisor
		/// </summary>
		/// <param name="n"></param>
		public void Divide(float n)
		{
			if (n==0) n=0.000000000001f;

			for (int i=0;i<count;i++)
			{
				data[i]/=n;
			}
		}

		/// <summary>
		/// Devide la imagen actual por una imagen
		/// </summary>
		/// <param name="img"></param>
		public void Divide(Bitmap img)
		{
			FloatImage F=new FloatImage(img);
			this.Divide(F);
		}

		/// <summary>
		/// Devide la imagen actual por una imagen
		/// </summary>
		/// <param name="F"></param>
		public void Divide(FloatImage F)
		{
			for (int i=0;i<count;i++)
			{
				if (F.data[i]==0)
				{
					this.data[i]=0;
				}
				else
				{
					this.data[i]=this.data[i]/F.data[i];
				}
			}
		}

		/// <summary>
		/// Suma la imagen actual más una imagen
		/// </summary>
		/// <param name="img"></param>
		public void Add(Bitmap img)
		{
			FloatImage F =new FloatImage(img);
			this.Add(F);
			F.Dispose();
		}

		/// <summary>
		/// Suma la imagen actual más una imagen
		/// </summary>
		/// <param name="F"></param>
		public void Add(FloatImage F)
		{
			for (int i=0;i<count;i++)
			{
				this.data[i]+=F.data[i];
			}
		}

		/// <summary>
		/// Suma la imagen actual más una imagen
		/// </summary>
		/// <param name="img"></param>
		/// <param name="despl"></param>
		/// <param name="dest"></param>
		public void Add(Bitmap img,Point despl,Point dest)
		{
			FloatImage F =new FloatImage(img);
			this.Add(F,despl,dest);
			F.Dispose();
		}

		/// <summary>
		/// Suma la imagen actual más imagen aplicando el desplazamiento <paramref name="despl"/>
		/// a la imagen y el destino <paramref name="dest"/>
		/// </summary>
		/// <param name="F"></param>
		/// <param name="despl"></param>
		/// <param name="dest"></param>
		public void Add(FloatImage F,Point despl,Point dest)
		{
			int i=0;
			int j,k,l;
			l=0;
			int x,c;
			float[] fd = (float[])F.data.Clone();
			for (;i<this.Height;i++)
			{
				int per = (i-despl.Y)*stride;
				j=0;
				for (;j<this.Width;j++)
				{
					for (int p=0;p<colorPlanes;p++)
					{
						if ((j-despl.X>=0) && (j-despl.X<this.Width) && (i-despl.Y>=0 && (i-despl.Y)<this.Height))
							fd[l]+=data[per+(j-despl.X)*colorPlanes+p];
						l++;
					}
				}
			}
			x=0;
			c=0;
			for (;x<height;x++)
			{
				int per=(x+dest.Y)*stride;
				k=0;
				for (; k<width;k++)
				{
					for (int p=0;p<colorPlanes;p++)
					{
						if ((k+dest.X>=0) && (k+dest.X<width) && ((x+dest.Y)>=0 && (x+dest.Y)<height))
							this.data[per+(k+dest.X)*colorPlanes+p]=fd[c];
						c++;
					}
				}
			}
		}

		/// <summary>
		/// Resta la imagen actual más una imagen
		/// </summary>
		/// <param name="img"></param>
		public void Substract(Bitmap img)
		{
			FloatImage F =new FloatImage(img);
			this.Substract(F);
			F.Dispose();
		}

		/// <summary>
		/// Resta la imagen actual más una imagen
		/// </summary>
		/// <param name="F"></param>
		public void Substract(FloatImage F)
		{
			for (int i=0;i<count;i++)
			{
				this.data[i]-=F.data[i];
			}
		}

		/// <summary>
		/// Aplica un stretch de media y desviación típica
		/// </summary>
		/// <param name="factor"></param>
		public void StdDevHist(float factor)
		{
			this.GetInfo();

			int i,k,l;
			float[] low = new float[colorPlanes];
			int j,m;
			float[] scale = new float[colorPlanes];
			for (i=0;i<colorPlanes;i++)
			{
				low[i]=Math.Max(this.min[i],this.mean[i]-this.stddev[i]*2);
				scale[i]=this.mean[i]+this.stddev[i]*factor-low[i];
			}
			j=0;m=0;
			for (; j<height;j++)
			{
				for (l=0;l<width;l++)
				{
					k=0;
					while (k<colorPlanes)
					{
						this.data[m] = (this.data[m]-low[k])/scale[k];
						++k;
						++m;
					}
				}
			}
		}
		
		/// <summary>
		/// Aplica un stretch de media y desviación típica limitando a varios valores
		/// </summary>
		/// <param name="fmin">Corte inferior</param>
		/// <param name="fmax">Corte superior</param>
		public void StdDevHist(float fmin, float fmax)
		{
			GetInfo();
			int i, k, l, m;
			float[] low = new float[colorPlanes];
			int j;
			float[] high = new float[colorPlanes];
			float[] scale = new float[colorPlanes];
			for(i=0;i<colorPlanes;i++)
			{
				low[i]=Math.Max(min[i],mean[i]-stddev[i]*fmin);
				high[i]=Math.Min(max[i],mean[i]+stddev[i]*fmax);
				scale[i]=high[i]-low[i];
			}
			j=0;l=0;
			for(;j<height;j++)
			{
				for(m=0;m<width;m++)
				{
					k=0;
					while(k<colorPlanes)
					{
						data[l] = (data[l]-low[k])/scale[k];
						++k;
						++l;
					}
				}
			}		
		}

		/// <summary>
		/// Aplica un stretch de histograma lineal entre dos valores cualesquiera
		/// </summary>
		/// <param name="vmin">Corte inferior (0..1)</param>
		/// <param name="vmax">Corte superior (0..1)</param>
		public void HistoStretch(float vmin, float vmax)
		{
			float delta = vmax-vmin;			
			for (int i=0;i<count;i++)
			{
				this.data[i] = (this.data[i]-vmin)/delta;
			}
		}

		/// <summary>
		/// Aplica una corrección gamma
		/// </summary>
		/// <param name="val"></param>
		public void Gamma(float val)
		{
			int i;
			float[] adj= new float[32769];

			for (i=0;i<32769;i++)
			{
				adj[i]=(float)Math.Pow((float)i/32768d,1d/val);
			}
			for (int k=0;k<count;k++)
			{
				i=(int)(Math.Max(0,Math.Min(1,(double)this.data[k])) * 32768);
				float f=adj[i];
				this.data[k]=f;
			}
		}

		/// <summary>
		/// Aplica un contraste a la imagen
		/// </summary>
		/// <param name="val"></param>
		public void Contrast(float val)
		{
			if (val < -100 || val > 100)
				return;

			float des = (100+val)/100;
			for (int i=0;i<count;i++)
			{
				float sum = 0.5f;
				float newValue = (this.data[i]-sum)*des+sum;
				this.data[i] = newValue;
			}
		}

		public void GetInfo()
		{
			int i,k;
			float[] sum2;
			int j,c;
			float temp;

			sum2 = new float[colorPlanes];
			
			for (k=0;k<colorPlanes;k++)
			{
				this.min[k]=1000f;
				this.max[k]=-1000f;
				sum2[k]=0;
				this.sum[k]=0;
			}

			c=0;
			for (i=0;i<height;i++)
			{
				for (j=0;j<width;j++)
				{
					for (k=0;k<colorPlanes;k++)
					{
						temp=this.data[c];

						if (this.min[k] > temp)
							this.min[k]=temp;
						if (this.max[k] < temp)
							this.max[k]=temp;
						this.sum[k]+=temp;
						sum2[k]+=temp*temp;

						++c;
					}
				}
			}
			for (i=0;i<colorPlanes;i++)
			{
				this.mean[i]=this.sum[i]/(width*height);
				sum2[i]=sum2[i]/(width*height)-this.mean[i]*this.mean[i];
				this.stddev[i]=(float)Math.Sqrt(sum2[i]);
			}
		}

		public int Count()
		{
			return count;
		}
	}
}
