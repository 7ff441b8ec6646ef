''' <summary>
''' Builds one shared ImageList for the program's tree views and maps type-name strings to positions
''' in it. GetList fills the list lazily, once, and the order of its Add calls fixes each image's
''' index. The IDX_ constants below must match that order. The tolerance and feature lookups turn
''' type names into those indices, and the GetImageFor functions read the cached list directly, so
''' GetList must have run before they are called.
''' </summary>
Friend Module Icons

	''' <summary>
	''' Stays Nothing until the first GetList call, then holds the single list that every caller
	''' receives.
	''' </summary>
	Private imgs As ImageList

	''' <summary>
	''' Only the first call builds the list; later calls return the same instance, so a change one
	''' caller makes to it is seen by all.
	''' </summary>
	Public Function GetList() As ImageList
		If imgs Is Nothing Then
			imgs = New ImageList
			' The list holds every image at 20x20 and 24-bit depth, and pixels of Color.Green draw
			' as transparent.
			imgs.ColorDepth = ColorDepth.Depth24Bit
			imgs.ImageSize = New Size(20, 20)
			imgs.TransparentColor = Color.Green
			' The blank bitmap takes index 0, so IDX_NONE shows nothing. Each following Add takes
			' the next index: counting on, "FEAT_BAD" is the seventeenth image added and lands at
			' 16, which is IDX_BAD_FEATURE.
			imgs.Images.Add("NONE", New Bitmap(20, 20))
			imgs.Images.Add("FOLDER_CLOSED", My.Resources.icon_folder_closed)
			imgs.Images.Add("FOLDER_OPEN", My.Resources.icon_folder_open)
			imgs.Images.Add("FOLDER_DISABLED", My.Resources.icon_folder_disabled)
			imgs.Images.Add("SELECT_CLOSED", My.Resources.icon_select_closed)
			imgs.Images.Add("SELECT_OPEN", My.Resources.icon_select_open)
			imgs.Images.Add("SELECT_DISABLED", My.Resources.icon_select_disabled)
			imgs.Images.Add("PROJECT", My.Resources.icon_project)
			imgs.Images.Add("WORKPIECE", My.Resources.icon_workpiece)
			imgs.Images.Add("TOOL", My.Resources.icon_tool)
			imgs.Images.Add("NCFUNC", My.Resources.icon_ncfunc)
			imgs.Images.Add("PROBE", My.Resources.icon_probe)
			imgs.Images.Add("WS_DRILL", My.Resources.icon_ws_drill)
			imgs.Images.Add("WS_DRILL_DISABLED", My.Resources.icon_ws_drill_disabled)
			imgs.Images.Add("WS_MILL", My.Resources.icon_ws_mill)
			imgs.Images.Add("WS_MILL_DISABLED", My.Resources.icon_ws_mill_disabled)
			imgs.Images.Add("FEAT_BAD", My.Resources.feat_bad)
			' The edge-round image at index 17 is the one IDX_TRANSITION names, so it serves both
			' chamfers and edge rounds.
			imgs.Images.Add("FEAT_EDGE_ROUND", My.Resources.feat_edge_round)
			imgs.Images.Add("FEAT_HOLE", My.Resources.feat_hole)
			imgs.Images.Add("FEAT_OUTSIDE_PROFILE", My.Resources.feat_outside_profile)
			imgs.Images.Add("FEAT_PLANAR_FACE", My.Resources.feat_planar_face)
			imgs.Images.Add("FEAT_POCKET_CLOSED", My.Resources.feat_pocket_closed)
			imgs.Images.Add("FEAT_POCKET_OPEN", My.Resources.feat_pocket_open)
			imgs.Images.Add("FEAT_REGION", My.Resources.feat_region)
			imgs.Images.Add("FEAT_SLOT", My.Resources.feat_slot)
			imgs.Images.Add("FEAT_STEP", My.Resources.feat_step)
			' Reuses the milling workingstep bitmap but keeps its own entry, so the toolpath image
			' stays at index 26 and later indices do not shift.
			imgs.Images.Add("FEAT_TOOLPATH", My.Resources.icon_ws_mill)
			imgs.Images.Add("TOL_ANGULARITY", My.Resources.tol_angularity)
			imgs.Images.Add("TOL_CONCENTRIC", My.Resources.tol_concentric)
			imgs.Images.Add("TOL_CYLINDRIC", My.Resources.tol_cylindric)
			imgs.Images.Add("TOL_FLATNESS", My.Resources.tol_flatness)
			imgs.Images.Add("TOL_LINEPROF", My.Resources.tol_lineprof)
			imgs.Images.Add("TOL_PARALLEL", My.Resources.tol_parallel)
			imgs.Images.Add("TOL_PERP", My.Resources.tol_perp)
			imgs.Images.Add("TOL_POSITION", My.Resources.tol_position)
			imgs.Images.Add("TOL_ROUND", My.Resources.tol_round)
			imgs.Images.Add("TOL_STRAIGHT", My.Resources.tol_straight)
			imgs.Images.Add("TOL_SURFPROF", My.Resources.tol_surfprof)
			imgs.Images.Add("TOL_SYMMETRY", My.Resources.tol_symmetry)
			imgs.Images.Add("TOL_UNKNOWN", My.Resources.tol_unknown)
			imgs.Images.Add("DIM_DIAMETER", My.Resources.dim_diameter)
			imgs.Images.Add("DIM_LINEARDIST", My.Resources.dim_lineardist)
			' The texture image sits at 42, between the linear-distance and property images, to
			' match IDX_SURFACE_TEXTURE.
			imgs.Images.Add("TEXTURE", My.Resources.tol_texture)
			imgs.Images.Add("PROPERTY", My.Resources.icon_prop)
			imgs.Images.Add("PROPERTY_RED", My.Resources.icon_prop_red)
			imgs.Images.Add("PROPERTY_YELLOW", My.Resources.icon_prop_yellow)
			imgs.Images.Add("PROPERTY_GREEN", My.Resources.icon_prop_green)
			imgs.Images.Add("DIM_ANGSIZE", My.Resources.dim_angsize)
			imgs.Images.Add("DIM_WIDTH", My.Resources.dim_width)
			imgs.Images.Add("DIM_HEIGHT", My.Resources.dim_height)
			imgs.Images.Add("DIM_RADIAL", My.Resources.dim_radial)
			imgs.Images.Add("DATUM", My.Resources.tol_datum)
			imgs.Images.Add("DATUM_TARGET", My.Resources.tol_datum_target)
			imgs.Images.Add("SETUP_CLOSED", My.Resources.icon_setup_closed)
			imgs.Images.Add("SETUP_OPEN", My.Resources.icon_setup_open)
			imgs.Images.Add("WS_COMPENSATE", My.Resources.icon_ws_compensate)
			imgs.Images.Add("WS_COMPENSATE_OFF", My.Resources.icon_ws_compensate_off)
		End If
		Return imgs
	End Function

	''' <summary>
	''' Needs GetList to have run first, because imgs is Nothing until then and indexing it would
	''' throw a NullReferenceException.
	''' </summary>
	Public Function GetImageForTolType(ByVal sType As String) As Image
		Return imgs.Images(GetIdxForTolType(sType))
	End Function

	''' <summary>
	''' Matches whole type-name strings. Any value not listed, including Nothing, falls to
	''' IDX_UNKNOWN_TOL (39), so every input yields a valid index.
	''' </summary>
	Public Function GetIdxForTolType(ByVal sType As String) As Integer
		Select Case sType
			Case Is = "ANGULARITY_TOLERANCE"
				Return Icons.IDX_ANGULARITY_TOL
			Case Is = "CONCENTRICITY_TOLERANCE"
				Return Icons.IDX_CONCENTRIC_TOL
			Case Is = "CYLINDRICITY_TOLERANCE"
				Return Icons.IDX_CYLINDRIC_TOL
			Case Is = "FLATNESS_TOLERANCE"
				Return Icons.IDX_FLATNESS_TOL
			Case Is = "POSITION_TOLERANCE"
				Return Icons.IDX_POSITION_TOL
			Case Is = "PARALLELISM_TOLERANCE"
				Return Icons.IDX_PARALLEL_TOL
			Case Is = "PERPENDICULARITY_TOLERANCE"
				Return Icons.IDX_PERP_TOL
			Case Is = "ROUNDNESS_TOLERANCE"
				Return Icons.IDX_ROUND_TOL
			Case Is = "STRAIGHTNESS_TOLERANCE"
				Return Icons.IDX_STRAIGHT_TOL
			Case Is = "SURFACE_PROFILE_TOLERANCE"
				Return Icons.IDX_SURFPROF_TOL
			' A surface-texture parameter is not a tolerance, but it shares this lookup and gets
			' the texture image at 42.
			Case Is = "SURFACE_TEXTURE_PARAMETER"
				Return Icons.IDX_SURFACE_TEXTURE
			Case Is = "SYMMETRY_TOLERANCE"
				Return Icons.IDX_SYMMETRY_TOL
			Case Is = "LINE_PROFILE_TOLERANCE"
				Return Icons.IDX_LINEPROF_TOL
			Case Is = "DIAMETER_SIZE_DIMENSION"
				Return Icons.IDX_DIAMETER_TOL
			Case Is = "RADIAL_SIZE_DIMENSION"
				Return Icons.IDX_RADIAL_TOL
			Case Is = "ANGULAR_SIZE_DIMENSION"
				Return Icons.IDX_ANGSIZE_TOL
			' Several dimension kinds share one image: "THICKNESS_SIZE_DIMENSION" returns 49, the
			' same index as a height dimension.
			Case Is = "HEIGHT_SIZE_DIMENSION", "THICKNESS_SIZE_DIMENSION"
				Return Icons.IDX_HEIGHT_TOL
			' "CURVED_SIZE_DIMENSION" maps to the width image (48), while
			' "CURVED_DISTANCE_DIMENSION" below maps to the linear-distance image (41).
			Case Is = "WIDTH_SIZE_DIMENSION", "LENGTH_SIZE_DIMENSION", "CURVED_SIZE_DIMENSION"
				Return Icons.IDX_WIDTH_TOL
			Case Is = "LINEAR_DISTANCE_DIMENSION", "DIRECTED_LINEAR_DISTANCE_DIMENSION", "CURVED_DISTANCE_DIMENSION"
				Return Icons.IDX_LINEAR_DIST_TOL
			Case Else
				Return Icons.IDX_UNKNOWN_TOL
		End Select
	End Function

	''' <summary>
	''' Has the same precondition as GetImageForTolType: GetList must have filled imgs first.
	''' </summary>
	Public Function GetImageForFeatureType(ByVal sType As String) As Image
		Return imgs.Images(GetIdxForFeatureType(sType))
	End Function

	''' <summary>
	''' Any feature type not listed returns IDX_BAD_FEATURE (16), so an unrecognized feature still
	''' gets an image.
	''' </summary>
	Public Function GetIdxForFeatureType(ByVal sType As String) As Integer
		Select Case sType
			Case Is = "CHAMFER", "EDGE_ROUND"
				Return Icons.IDX_TRANSITION
			' Rectangular pockets share the general closed or open pocket image rather than having
			' their own.
			Case Is = "CLOSED_POCKET", "RECTANGULAR_CLOSED_POCKET"
				Return Icons.IDX_CLOSED_POCKET
			Case Is = "OPEN_POCKET", "RECTANGULAR_OPEN_POCKET"
				Return Icons.IDX_OPEN_POCKET
			Case Is = "GENERAL_OUTSIDE_PROFILE"
				Return Icons.IDX_OUTSIDE_PROFILE
			Case Is = "PLANAR_FACE"
				Return Icons.IDX_PLANAR_FACE
			Case Is = "REGION"
				Return Icons.IDX_REGION
			Case Is = "ROUND_HOLE"
				Return Icons.IDX_ROUND_HOLE
			Case Is = "SLOT"
				Return Icons.IDX_SLOT
			Case Is = "STEP"
				Return Icons.IDX_STEP
			Case Is = "TOOLPATH_FEATURE"
				Return Icons.IDX_TOOLPATH
			Case Else
				Return Icons.IDX_BAD_FEATURE
		End Select
	End Function


	''' <summary>
	''' Each value is a position in the list GetList builds. Inserting or reordering an Add call
	''' shifts every later image, so these constants must be updated with it.
	''' </summary>
	Public Const IDX_NONE As Short = 0
	Public Const IDX_FOLDER_CLOSED As Short = 1
	Public Const IDX_FOLDER_OPEN As Short = 2
	Public Const IDX_FOLDER_DISABLED As Short = 3
	Public Const IDX_SELECT_CLOSED As Short = 4
	Public Const IDX_SELECT_OPEN As Short = 5
	Public Const IDX_SELECT_DISABLED As Short = 6
	Public Const IDX_PROJECT As Short = 7
	Public Const IDX_WORKPIECE As Short = 8
	Public Const IDX_TOOL As Short = 9
	Public Const IDX_NCFUNC As Short = 10
	Public Const IDX_PROBE As Short = 11
	Public Const IDX_WS_DRILL As Short = 12
	Public Const IDX_WS_DRILL_DISABLED As Short = 13
	Public Const IDX_WS_MILL As Short = 14
	Public Const IDX_WS_MILL_DISABLED As Short = 15
	Public Const IDX_BAD_FEATURE As Short = 16
	Public Const IDX_TRANSITION As Short = 17
	Public Const IDX_ROUND_HOLE As Short = 18
	Public Const IDX_OUTSIDE_PROFILE As Short = 19
	Public Const IDX_PLANAR_FACE As Short = 20
	Public Const IDX_CLOSED_POCKET As Short = 21
	Public Const IDX_OPEN_POCKET As Short = 22
	Public Const IDX_REGION As Short = 23
	Public Const IDX_SLOT As Short = 24
	Public Const IDX_STEP As Short = 25
	Public Const IDX_TOOLPATH As Short = 26
	Public Const IDX_ANGULARITY_TOL As Short = 27
	Public Const IDX_CONCENTRIC_TOL As Short = 28
	Public Const IDX_CYLINDRIC_TOL As Short = 29
	Public Const IDX_FLATNESS_TOL As Short = 30
	Public Const IDX_LINEPROF_TOL As Short = 31
	Public Const IDX_PARALLEL_TOL As Short = 32
	Public Const IDX_PERP_TOL As Short = 33
	Public Const IDX_POSITION_TOL As Short = 34
	Public Const IDX_ROUND_TOL As Short = 35
	Public Const IDX_STRAIGHT_TOL As Short = 36
	Public Const IDX_SURFPROF_TOL As Short = 37
	Public Const IDX_SYMMETRY_TOL As Short = 38
	Public Const IDX_UNKNOWN_TOL As Short = 39
	''' <summary>
	''' Despite the _TOL suffix, the constants from here through IDX_RADIAL_TOL are also what
	''' GetIdxForTolType returns for size and distance dimensions.
	''' </summary>
	Public Const IDX_DIAMETER_TOL As Short = 40
	Public Const IDX_LINEAR_DIST_TOL As Short = 41
	Public Const IDX_SURFACE_TEXTURE As Short = 42
	Public Const IDX_PROPERTY As Short = 43
	Public Const IDX_PROPERTY_RED As Short = 44
	Public Const IDX_PROPERTY_YELLOW As Short = 45
	Public Const IDX_PROPERTY_GREEN As Short = 46
	Public Const IDX_ANGSIZE_TOL As Short = 47
	Public Const IDX_WIDTH_TOL As Short = 48
	Public Const IDX_HEIGHT_TOL As Short = 49
	Public Const IDX_RADIAL_TOL As Short = 50
	Public Const IDX_DATUM As Short = 51
	Public Const IDX_DATUM_TARGET As Short = 52
	Public Const IDX_SETUP_CLOSED As Short = 53
	Public Const IDX_SETUP_OPEN As Short = 54
	Public Const IDX_WS_COMPENSATE As Short = 55
	Public Const IDX_WS_COMPENSATE_OFF As Short = 56

	' Names used by the part tree and the probe details for the images above.
	Public Const ICON_PART As Short = IDX_WORKPIECE
	''' <summary>
	''' These aliases resolve at compile time to the same indices; for example, ICON_CATEGORY is 1
	''' and ICON_CALLOUT is 23, the region image.
	''' </summary>
	Public Const ICON_CATEGORY As Short = IDX_FOLDER_CLOSED
	Public Const ICON_CATEGORY_OPEN As Short = IDX_FOLDER_OPEN
	Public Const ICON_DATUM As Short = IDX_DATUM
	Public Const ICON_DATUMTARGET As Short = IDX_DATUM_TARGET
	Public Const ICON_CALLOUT As Short = IDX_REGION
	Public Const ICON_TOOL As Short = IDX_TOOL
	''' <summary>
	''' Equals 14, the milling workingstep image, even though its name starts with TYPE_.
	''' </summary>
	Public Const TYPE_WORKING_STEP As Short = IDX_WS_MILL

End Module
